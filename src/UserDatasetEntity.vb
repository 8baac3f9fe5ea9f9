' Data contract that carries a user's editing state across serialization: a disconnected flag, a
' session identifier, string service messages, and staff persons and available roles, each held as
' a current list paired with a list of removed items. Every list property starts as an empty
' ServiceList, so a newly constructed instance can be filled without null checks.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects


<DataContractAttribute()> _
Public Class UserDatasetEntity


#Region " Properties "

#Region " General Properties "

    <DataMemberAttribute()> _
    Public Overridable Property Disconnected() As Boolean

    <DataMemberAttribute()> _
   Public Overridable Property SessionID() As Guid

#End Region

#Region " Entities "

#Region " ServiceMessages "

    <DataMemberAttribute()> _
  Public Overridable Property ServiceMessages() As ServiceList(Of String) = New ServiceList(Of String)


#End Region


#Region " StaffPersonList "

  <DataMemberAttribute()> _
  Public Overridable Property StaffPersonList() As ServiceList(Of StaffPerson) = New ServiceList(Of StaffPerson)

    ''' <summary>
    ''' Removed staff persons travel separately from StaffPersonList, so a receiver can tell
    ''' deletions apart from the items that remain.
    ''' </summary>
    <DataMemberAttribute()> _
  Public Overridable Property StaffPersonDeletedList() As ServiceList(Of StaffPerson) = New ServiceList(Of StaffPerson)

#End Region

#Region " AvailableRoleList "

  <DataMemberAttribute()> _
  Public Overridable Property AvailableRoleList() As ServiceList(Of AvailableRole) = New ServiceList(Of AvailableRole)

    <DataMemberAttribute()> _
  Public Overridable Property AvailableRoleDeletedList() As ServiceList(Of AvailableRole) = New ServiceList(Of AvailableRole)

#End Region
#End Region

#End Region

End Class
