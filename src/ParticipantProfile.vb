' Serializable business object for a participant profile: a type code, several Boolean flags,
' optional minimum and maximum bounds, an optional MRx_ID, a status, and insert and modify audit
' fields.
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantProfile
    Inherits Base.BusinessObjects.WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID() As System.Guid
    <DataMember()> _
    Public Overridable Property ParticipantTypeCd() As String
    <DataMember()> _
    Public Overridable Property BFExclusiveIn() As Boolean
    <DataMember()> _
    Public Overridable Property SpecialDietIn() As Boolean
    <DataMember()> _
    Public Overridable Property HomelessIn() As Boolean
    <DataMember()> _
    Public Overridable Property MultiplesIn() As Boolean
    ''' <summary>
    ''' Both bounds are nullable bytes, so each may be absent, and a present value lies between 0
    ''' and 255.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property MinAgeMoNr() As Nullable(Of Byte)
    <DataMember()> _
    Public Overridable Property MaxAgeMoNr() As Nullable(Of Byte)
    <DataMember()> _
    Public Overridable Property FoodPackageSwitchIn() As Boolean
    ''' <summary>
    ''' MRx_ID is an optional Guid, and Nothing means no linked value.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property MRx_ID() As System.Nullable(Of System.Guid)
    <DataMember()> _
    Public Overridable Property Status() As String
    ''' <summary>
    ''' The audit fields are plain Guid and DateTime values, and nothing in this class sets or
    ''' stamps them.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime
    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
End Class
