' Holds one state's ID, name and abbreviation as a serializable data contract, with each
' DataMember property serialized under its own name.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class State
    Inherits WicBusinessObject

    <DataMember()> _
    Public Overridable Property ID As Guid
    <DataMember()> _
    Public Overridable Property StateName As String
    <DataMember()> _
    Public Overridable Property StateAbbreviation As String
End Class
