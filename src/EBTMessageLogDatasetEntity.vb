' Serializable carrier of message logs for loading and saving: one list of logs to add or update,
' and a separate list of logs whose rows are deleted after all the other changes have been
' applied.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class EBTMessageLogDatasetEntity

    <DataMember()> _
    Public Overridable Property Disconnected As Boolean

    <DataMember()> _
    Public Overridable Property SessionID As Guid

    <DataMember()> _
    Public Overridable Property EBTMessageLogList() As ServiceList(Of EBTMessageLog) = New ServiceList(Of EBTMessageLog)

    <DataMember()> _
    Public Overridable Property EBTMessageLogDeletedList() As ServiceList(Of EBTMessageLog) = New ServiceList(Of EBTMessageLog)

End Class
