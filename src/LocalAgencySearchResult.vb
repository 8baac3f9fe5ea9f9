' Defines the search-result item and its container entity as data contracts, and converts a
' LocalAgencySearchResultsDataset into that container. Only the dataset-to-entity direction fills
' anything; the reverse call just stores the entity it is given.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.SystemAdministration.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects


''' <summary>
''' Only the members marked DataMember take part in serialization of this item.
''' </summary>
<DataContract()>
Public Class LocalAgencySearch
    Inherits WICBusinessObject

#Region "Properties"
    <DataMember()> Public Overridable Property ID() As Guid
    <DataMember()> Public Overridable Property FFLocalAgencyID() As Int16
    <DataMember()> Public Overridable Property Name() As String
    <DataMember()> Public Overridable Property Status() As String
#End Region

End Class

Public Class LocalAgencySearchResultsConvertor

#Region " Variables "
    Private _entity As LocalAgencySearchResultsDatasetEntity
#End Region

#Region " Properties "
    Public Overridable Property Entity() As LocalAgencySearchResultsDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As LocalAgencySearchResultsDatasetEntity)
            _entity = value
        End Set
    End Property
#End Region

#Region " Methods "
    ''' <summary>
    ''' Creates a new entity on each call, then fills its LocalAgencySearchList from the
    ''' LocalAgencySearch table.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As LocalAgencySearchResultsDataset) As LocalAgencySearchResultsDatasetEntity
        'creates the entity
        _entity = New LocalAgencySearchResultsDatasetEntity
        Dim thisTable As LocalAgencySearchResultsDataset.LocalAgencySearchDataTable = thisDataset.LocalAgencySearch

        'load tables
        LoadLocalAgencySearch(thisTable)

        Return _entity
    End Function

    ''' <summary>
    ''' Only replaces the held entity; thisDataset is left unchanged.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As LocalAgencySearchResultsDataset, ByVal entity As LocalAgencySearchResultsDatasetEntity)
        'sets the entity
        _entity = entity

    End Sub

    Private Sub LoadLocalAgencySearch(ByVal tableLocalAgencySearch As LocalAgencySearchResultsDataset.LocalAgencySearchDataTable)
        ' Adds one item per row, in table order. All four columns are read without null checks, so
        ' they must always hold values.
        For Each row As LocalAgencySearchResultsDataset.LocalAgencySearchRow In tableLocalAgencySearch.Rows
            Dim item As New LocalAgencySearch
            item.ID = row.ID
            item.FFLocalAgencyID = row.FFLocalAgencyID
            item.Name = row.Name
            item.Status = row.Status
            _entity.LocalAgencySearchList.Add(item)
        Next
    End Sub

#End Region

End Class

<DataContract()>
Public Class LocalAgencySearchResultsDatasetEntity

#Region "Properties"
    <DataMember()> Public Overridable Property Disconnected() As Boolean
    <DataMember()> Public Overridable Property SessionID() As System.Guid
    ''' <summary>
    ''' The As New initializers give a freshly constructed entity empty lists, which
    ''' LoadLocalAgencySearch relies on before calling Add. DataContractSerializer does not run
    ''' constructors or initializers when deserializing, so a list missing from the message stays
    ''' Nothing.
    ''' </summary>
    <DataMember()> Public Overridable Property ServiceMessages As New ServiceList(Of String)
    <DataMember()> Public Overridable Property LocalAgencySearchList As New ServiceList(Of LocalAgencySearch)
    <DataMember()> Public Overridable Property LocalAgencySearchDeletedList As New ServiceList(Of LocalAgencySearch)
#End Region

End Class
