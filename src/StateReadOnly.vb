' Data contract for a state row with a status and an insert time; its name member is Name, not
' State's StateName, so the two contracts serialize it under different names.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class StateReadOnly
    Inherits WicBusinessObject

    <DataMember()> _
    Public Overridable Property ID As Guid
    <DataMember()> _
    Public Overridable Property StateAbbreviation As String
    <DataMember()> _
    Public Overridable Property Name As String
    <DataMember()> _
    Public Overridable Property Status As String
    <DataMember()> _
    Public Overridable Property InsertDt As DateTime
End Class
