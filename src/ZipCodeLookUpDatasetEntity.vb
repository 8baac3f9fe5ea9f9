' Data contract holding zip code lookup data: a session identifier plus current and deleted lists
' of counties, cities and states, each created empty through As New. ZipCodeLookUpConvertor fills
' CountyList, CityList and StateList when reading a dataset. When writing back, it reads only the
' zipcode lists inside each county, not the deleted lists declared here.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects


<DataContractAttribute()> _
Public Class ZipCodeLookUpDatasetEntity


#Region " Properties "

#Region " General Properties "


    <DataMemberAttribute()> _
   Public Overridable Property SessionID() As Guid
#End Region

#Region " Entities "

#Region " CountyList "

    <DataMemberAttribute()> _
    Public Overridable Property CountyList() As New ServiceList(Of County)

    <DataMemberAttribute()> _
  Public Overridable Property CountyDeletedList() As New ServiceList(Of County)

#End Region

#Region " CityList "

    <DataMemberAttribute()> _
    Public Overridable Property CityList() As New ServiceList(Of City)

    <DataMemberAttribute()> _
  Public Overridable Property CityDeletedList() As New ServiceList(Of City)

#End Region

#Region " StateList "

    <DataMemberAttribute()> _
    Public Overridable Property StateList() As New ServiceList(Of State)

    <DataMemberAttribute()> _
  Public Overridable Property StateDeletedList() As New ServiceList(Of State)

#End Region

#End Region

#End Region


End Class
