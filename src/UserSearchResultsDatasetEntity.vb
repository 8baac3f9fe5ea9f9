' Data contract that returns staff person search results together with a session identifier and an
' exception member. The results come as a current list and a deleted list, both initialized empty,
' following the same current/deleted pairing as the other dataset entities.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects


<DataContractAttribute()> _
Public Class UserSearchResultsDatasetEntity


#Region " Properties "

#Region " General Properties "

    <DataMemberAttribute()> _
    Public Overridable Property EntityException() As Exception


    <DataMemberAttribute()> _
   Public Overridable Property SessionID() As Guid

#End Region
#Region " Entities "

#Region " StaffPersonSearchResultList "

      <DataMemberAttribute()> _
    Public Overridable Property StaffPersonSearchResultList() As ServiceList(Of StaffPersonSearchResult) = New ServiceList(Of StaffPersonSearchResult)

        <DataMemberAttribute()> _
      Public Overridable Property StaffPersonSearchResultDeletedList() As ServiceList(Of StaffPersonSearchResult) = New ServiceList(Of StaffPersonSearchResult)

#End Region

#End Region

#End Region

End Class
