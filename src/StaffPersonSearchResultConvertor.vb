' Turns the rows of a typed UserSearchResultsDataset into a UserSearchResultsDatasetEntity whose
' StaffPersonSearchResultList gets one StaffPersonSearchResult per row. LoadDatasetIntoCollection
' creates a fresh entity, stores it in the shared _entity field and hands the table to
' LoadStaffPersonSearchResult, which appends to that field's list; Entity then exposes the same
' object.
Imports TALMEBEX.Services.SystemAdministration.Datasets

''' <summary>
''' Changed (07/15/2013), replaces StoredProcedures CRUD
''' </summary>
''' <remarks>Modified: 2013.07.15; StoredProcedures v.2.1.12</remarks>
Public Class StaffPersonSearchResultConvertor
    ''' <summary>
    ''' State shared by both load methods and Entity; it stays Nothing until one of them or the
    ''' setter assigns it.
    ''' </summary>
    Private _entity As UserSearchResultsDatasetEntity

    Public Overridable Property Entity() As UserSearchResultsDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal Value As UserSearchResultsDatasetEntity)
            _entity = Value
        End Set
    End Property

    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As UserSearchResultsDataset) As UserSearchResultsDatasetEntity
        '
        ' Initialize entity object
        '
        Me._entity = New UserSearchResultsDatasetEntity

        ' The fresh entity made just above means each call returns a separate object holding only
        ' this dataset's rows; a Nothing dataset fails here when its table is read.
        Dim tableStaffPersonSearchResult As UserSearchResultsDataset.StaffPersonSearchResultDataTable = thisDataset.StaffPersonSearchResult
        Me.LoadStaffPersonSearchResult(tableStaffPersonSearchResult)

        Return Me._entity
    End Function

    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As UserSearchResultsDataset, ByVal entity As UserSearchResultsDatasetEntity)
        '
        ' Attach to entity object
        '
        Me._entity = entity
    End Sub

    Private Sub LoadStaffPersonSearchResult(ByVal tableStaffPersonSearchResult As UserSearchResultsDataset.StaffPersonSearchResultDataTable)
        Dim rowsStaffPersonSearchResult As Global.System.Data.DataRowCollection = tableStaffPersonSearchResult.Rows
        ' Rows are visited in table order, so the list keeps that order, and an empty table still
        ' returns the entity with an empty list; two rows with the second's UserId null yield two
        ' members, the second with UserId Nothing.
        For Each currentRow As UserSearchResultsDataset.StaffPersonSearchResultRow In rowsStaffPersonSearchResult
            Dim member As New StaffPersonSearchResult()
            member.ID = currentRow.ID
            ' Each nullable column is tested with its IsXNull method before the typed accessor is
            ' read, mapping a database null to Nothing.
            If currentRow.IsUserIdNull() Then
                member.UserId = Nothing
            Else
                member.UserId = currentRow.UserId
            End If
            If currentRow.IsFirstNameNull() Then
                member.FirstName = Nothing
            Else
                member.FirstName = currentRow.FirstName
            End If
            If currentRow.IsMiddleInitialNull() Then
                member.MiddleInitial = Nothing
            Else
                member.MiddleInitial = currentRow.MiddleInitial
            End If
            If currentRow.IsLastNameNull() Then
                member.LastName = Nothing
            Else
                member.LastName = currentRow.LastName
            End If
            If currentRow.IsLastNameSuffixNull() Then
                member.LastNameSuffix = Nothing
            Else
                member.LastNameSuffix = currentRow.LastNameSuffix
            End If
            ' LockedIn and Status, like ID, are read with no null test, so these columns must hold
            ' a value in every row.
            member.LockedIn = currentRow.LockedIn
            member.Status = currentRow.Status
            If currentRow.IsLocalAgenciesNull() Then
                member.LocalAgencies = Nothing
            Else
                member.LocalAgencies = currentRow.LocalAgencies
            End If
            Me._entity.StaffPersonSearchResultList.Add(member)
        Next currentRow
    End Sub
End Class
