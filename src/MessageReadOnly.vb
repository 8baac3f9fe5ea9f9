' Serializable read-only message record filled by MessagesReadOnlyConvertor; it keeps the posted
' date as a string, which is Nothing when the source column is null.
Imports System.Runtime.Serialization

<DataContract()> _
Public Class MessageReadOnly
    Inherits Base.BusinessObjects.WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID() As System.Guid
    <DataMember()> _
    Public Overridable Property Title() As String
    <DataMember()> _
    Public Overridable Property Category() As String
    <DataMember()> _
    Public Overridable Property HighPriorityIn() As Boolean
    <DataMember()> _
    Public Overridable Property Body() As String
    <DataMember()> _
    Public Overridable Property PostedDate() As String
End Class
