' Copies clinic search rows between the typed ClinicSearchResultsDataset and a
' ClinicSearchResultsDatasetEntity, in both directions. LoadDatasetIntoCollection builds a fresh
' entity from every row in the table. LoadCollectionIntoDataset applies a caller's entity to the
' table: items flagged new are inserted or overwritten, items flagged changed overwrite matching
' rows, and items in the deleted list then have their rows removed. The private _entity field is
' the state both directions share, so each public call replaces it and one instance should not run
' two conversions at once.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.SystemAdministration.Datasets

Public Class ClinicSearchConvertor

    Private _entity As ClinicSearchResultsDatasetEntity

    Public Overridable Property Entity() As ClinicSearchResultsDatasetEntity
        Get
            Return _entity
        End Get
        Set(value As ClinicSearchResultsDatasetEntity)
            _entity = value
        End Set
    End Property

    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As ClinicSearchResultsDataset) As ClinicSearchResultsDatasetEntity

        ' Starting a new entity each time means repeated calls never append to an earlier result.
        ' The previous Entity is dropped.
        _entity = New ClinicSearchResultsDatasetEntity()

        Dim tableClinicSearch As ClinicSearchResultsDataset.ClinicSearchDataTable = thisDataset.ClinicSearch

        Me.LoadClinicSearch(tableClinicSearch)

        Return _entity

    End Function

    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As ClinicSearchResultsDataset, ByVal entity As ClinicSearchResultsDatasetEntity)

        _entity = entity

        Dim tableClinicSearch As ClinicSearchResultsDataset.ClinicSearchDataTable = thisDataset.ClinicSearch

        Me.LoadClinicSearchList(tableClinicSearch)


    End Sub

    ''' <summary>
    ''' Rows are read in table order. Every column except StatusEndDt is read without a null check,
    ''' so each row is expected to hold a value in those columns.
    ''' </summary>
    Private Sub LoadClinicSearch(ByVal tableClinicSearch As ClinicSearchResultsDataset.ClinicSearchDataTable)

        Dim tableClinicSearchDR As DataRowCollection = tableClinicSearch.Rows
        Dim tableClinicSearchRow As ClinicSearchResultsDataset.ClinicSearchRow

        Dim ClinicSearchItem As ClinicSearch
        For Each tableClinicSearchRow In tableClinicSearchDR

            ClinicSearchItem = New ClinicSearch()

            ClinicSearchItem.ID = tableClinicSearchRow.ID
            ClinicSearchItem.FFClinicID = tableClinicSearchRow.FFClinicID
            ClinicSearchItem.FFLocalAgencyID = tableClinicSearchRow.FFLocalAgencyID
            ClinicSearchItem.Name = tableClinicSearchRow.Name
            ClinicSearchItem.StatusEffectiveDt = tableClinicSearchRow.StatusEffectiveDt
            ' A typed-dataset accessor throws when its column holds DBNull, so this check must
            ' come before StatusEndDt is read.
            If tableClinicSearchRow.IsStatusEndDtNull() Then
                ClinicSearchItem.StatusEndDt = Nothing
            Else
                ClinicSearchItem.StatusEndDt = tableClinicSearchRow.StatusEndDt
            End If

            _entity.ClinicSearchList.Add(ClinicSearchItem)

        Next

    End Sub

    Private Sub UpdatetableClinicSearchRow(ByVal row As ClinicSearchResultsDataset.ClinicSearchRow, ByVal obj As ClinicSearch)

        row.ID = obj.ID
        row.FFClinicID = obj.FFClinicID
        row.FFLocalAgencyID = obj.FFLocalAgencyID
        row.Name = obj.Name
        row.StatusEffectiveDt = obj.StatusEffectiveDt
        ' This reverses the null check in LoadClinicSearch: an empty Nullable becomes DBNull
        ' through SetStatusEndDtNull.
        If obj.StatusEndDt.HasValue Then
            row.StatusEndDt = obj.StatusEndDt
        Else
            row.SetStatusEndDtNull()
        End If

    End Sub

    Private Sub DeletetableClinicSearchRow(ByVal ClinicSearchList As ServiceList(Of ClinicSearch), ByVal tableClinicSearch As ClinicSearchResultsDataset.ClinicSearchDataTable)

        Dim obj As ClinicSearch
        Dim tableRow As ClinicSearchResultsDataset.ClinicSearchRow

        For Each obj In ClinicSearchList

            tableRow = tableClinicSearch.FindByID(obj.ID)

            ' IDs with no row in the table are ignored, so deleting the same item twice raises no
            ' error.
            If Not tableRow Is Nothing Then
                tableRow.Delete()
            End If

        Next
    End Sub
    ''' <summary>
    ''' Marks each given row for deletion, in array order. An empty array changes nothing.
    ''' </summary>
    Private Sub DeletetableClinicSearchRow(ByVal rows() As ClinicSearchResultsDataset.ClinicSearchRow)

        Dim tableRow As ClinicSearchResultsDataset.ClinicSearchRow
        For Each tableRow In rows

            tableRow.Delete()

        Next
    End Sub

    Private Sub LoadClinicSearchList(ByVal tableClinicSearch As ClinicSearchResultsDataset.ClinicSearchDataTable)

        Dim ClinicSearchItem As ClinicSearch
        Dim ClinicSearchRow As ClinicSearchResultsDataset.ClinicSearchRow

        For Each ClinicSearchItem In _entity.ClinicSearchList
            ' Select Case True takes the first case that is True, so an item flagged both new and
            ' changed follows the add path. Items with neither flag are left untouched.
            Select Case True
                Case ClinicSearchItem.isNew
                    'Add Logic
                    ClinicSearchRow = tableClinicSearch.FindByID(ClinicSearchItem.ID)
                    ' A new item whose ID already has a row is written over that row instead of
                    ' being added again, which would break the ID key. For example, saving the
                    ' same new item a second time updates the row rather than duplicating it.
                    If ClinicSearchRow Is Nothing Then
                        ' The row is filled before AddClinicSearchRow, so the key is set when the
                        ' table checks its constraints on add.
                        ClinicSearchRow = CType(tableClinicSearch.NewRow(), ClinicSearchResultsDataset.ClinicSearchRow)
                        UpdatetableClinicSearchRow(ClinicSearchRow, ClinicSearchItem)
                        tableClinicSearch.AddClinicSearchRow(ClinicSearchRow)
                    Else
                        UpdatetableClinicSearchRow(ClinicSearchRow, ClinicSearchItem)
                    End If
                Case ClinicSearchItem.isChanged
                    'Change Logic
                    ClinicSearchRow = tableClinicSearch.FindByID(ClinicSearchItem.ID)
                    ' A changed item with no matching row is skipped without error.
                    If Not ClinicSearchRow Is Nothing Then
                        UpdatetableClinicSearchRow(ClinicSearchRow, ClinicSearchItem)
                    End If
            End Select
        Next

        ' Deletes run after adds and updates. An item that is in both lists and was just added is
        ' found by ID and removed: Delete drops an added row outright, while a loaded row is only
        ' marked Deleted.
        Me.DeletetableClinicSearchRow(_entity.ClinicSearchDeletedList, tableClinicSearch)

    End Sub

End Class
