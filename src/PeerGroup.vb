' Serializable business object for a peer group with a Guid ID, a byte-sized PeerGroupNumber from
' 0 to 255, a status string, and insert and modify audit fields; nothing here sets or checks any
' of them.
Imports System.Runtime.Serialization

<DataContract()> _
Public Class PeerGroup
    Inherits Base.BusinessObjects.WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID() As System.Guid
    <DataMember()> _
    Public Overridable Property PeerGroupNumber() As Byte
    <DataMember()> _
    Public Overridable Property Status() As String
    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime

End Class
