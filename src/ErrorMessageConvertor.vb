' Moves error messages both ways between the ErrorMessage table of an ErrorMessagesDataset and an
' ErrorMessagesDatasetEntity. Reading builds a new entity with one ErrorMessage per row. Writing
' stores the given entity in the shared _entity field, then LoadErrorMessageList applies each new
' or changed object to the row with its ID through UpdatetableErrorMessageRow. Last, it deletes
' the rows of the objects in ErrorMessageDeletedList. Rows are only added, changed or marked
' deleted in the dataset; no database call is made here.
Imports TALMEBEX.Services.SystemAdministration.Datasets
Imports TALMEBEX.Services.SystemAdministration.DataAccess
Imports TALMEBEX.Services.Base.Exceptions
Imports TALMEBEX.Services.Base.BusinessObjects

Public Class ErrorMessageConvertor
#Region "Class Members"
    Private _entity As ErrorMessagesDatasetEntity

#End Region

#Region "Class Properties"
    Public Overridable Property Entity() As ErrorMessagesDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As ErrorMessagesDatasetEntity)
            _entity = value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Replaces Entity with a new entity each time, so the result holds only this dataset's rows,
    ''' in table order.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As ErrorMessagesDataset) As ErrorMessagesDatasetEntity
        _entity = New ErrorMessagesDatasetEntity()
        Dim tableErrorMessage As ErrorMessagesDataset.ErrorMessageDataTable = thisDataset.ErrorMessage
        LoadErrorMessage(tableErrorMessage)

        Return _entity
    End Function


    ''' <summary>
    ''' The entity is stored first because LoadErrorMessageList reads both of its lists through the
    ''' _entity field.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As ErrorMessagesDataset, ByVal entity As ErrorMessagesDatasetEntity)
        _entity = entity
        Dim tableErrorMessage As ErrorMessagesDataset.ErrorMessageDataTable = thisDataset.ErrorMessage
        LoadErrorMessageList(tableErrorMessage)
    End Sub

    Private Sub LoadErrorMessage(ByVal tableErrorMessage As ErrorMessagesDataset.ErrorMessageDataTable)
        Dim oErrorMessage As ErrorMessage
        Dim row As ErrorMessagesDataset.ErrorMessageRow

        For Each row In tableErrorMessage.Rows
            oErrorMessage = New ErrorMessage()
            oErrorMessage.ID = row.ID
            oErrorMessage.PublicErrorCd = row.PublicErrorCd
            oErrorMessage.PublicErrorDc = row.PublicErrorDc
            If row.IsResolutionNull() Then
                oErrorMessage.Resolution = Nothing
            Else
                oErrorMessage.Resolution = row.Resolution
            End If
            ' MessageBoxType is a Long?, so a null column gives it no value instead of zero.
            If row.IsMessageBoxTypeNull Then
                oErrorMessage.MessageBoxType = Nothing
            Else
                oErrorMessage.MessageBoxType = row.MessageBoxType
            End If

            oErrorMessage.InsertStfpID = row.InsertStfpID
            oErrorMessage.InsertDt = row.InsertDt

            _entity.ErrorMessageList.Add(oErrorMessage)
        Next
    End Sub

    Private Sub UpdatetableErrorMessageRow(ByVal row As ErrorMessagesDataset.ErrorMessageRow, ByVal obj As ErrorMessage)
        row.ID = obj.ID
        row.PublicErrorCd = obj.PublicErrorCd
        row.PublicErrorDc = obj.PublicErrorDc
        ' IsNullOrEmpty sends both Nothing and an empty string to a null column.
        If Not String.IsNullOrEmpty(obj.Resolution) Then
            row.Resolution = obj.Resolution
        Else
            row.SetResolutionNull()
        End If

        If obj.MessageBoxType.HasValue() Then
            row.MessageBoxType = obj.MessageBoxType
        Else
            row.SetMessageBoxTypeNull()
        End If

        row.InsertStfpID = obj.InsertStfpID
        ' A new object's InsertDt is overwritten with the current UTC time, so whatever the caller
        ' set is not saved. An existing object keeps the date it was loaded with.
        If obj.isNew Then

            row.InsertDt = DateTime.UtcNow()

        Else
            row.InsertDt = obj.InsertDt

        End If
    End Sub


    ''' <summary>
    ''' Looks up each deleted object by ID and skips IDs with no row in the table. By standard
    ''' DataRow behaviour, Delete removes a row still in the Added state from the table outright,
    ''' and only marks other rows as Deleted.
    ''' </summary>
    Private Sub DeletetableErrorMessageRow(ByVal ErrorMessageList As ServiceList(Of ErrorMessage), ByVal tableErrorMessage As ErrorMessagesDataset.ErrorMessageDataTable)
        Dim oErrorMessage As ErrorMessage
        Dim row As ErrorMessagesDataset.ErrorMessageRow
      
        For Each oErrorMessage In ErrorMessageList

            row = tableErrorMessage.FindByID(oErrorMessage.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If

        Next

    End Sub
    ''' <summary>
    ''' Deletes exactly the rows given. Every element must be a row, since a Nothing element throws
    ''' on Delete.
    ''' </summary>
    Private Sub DeletetableErrorMessageRow(ByVal rows() As ErrorMessagesDataset.ErrorMessageRow)
        Dim row As ErrorMessagesDataset.ErrorMessageRow
        For Each row In rows
            row.Delete()
        Next
    End Sub

    Private Sub LoadErrorMessageList(ByVal tableErrorMessage As ErrorMessagesDataset.ErrorMessageDataTable)
        Dim oErrorMessage As ErrorMessage
        Dim rowNew, rowChanged As ErrorMessagesDataset.ErrorMessageRow

        For Each oErrorMessage In _entity.ErrorMessageList
            ' Select Case True runs only the first case that holds. An object that is both new and
            ' changed is handled as new, and one that is neither is left out.
            Select Case True
                Case oErrorMessage.isNew
                    ' A new object whose ID is already in the table updates that row instead of
                    ' adding a second row with the same key, which AddErrorMessageRow would
                    ' reject.
                    rowNew = tableErrorMessage.FindByID(oErrorMessage.ID)
                    If rowNew Is Nothing Then
                        rowNew = tableErrorMessage.NewRow()
                        UpdatetableErrorMessageRow(rowNew, oErrorMessage)
                        tableErrorMessage.AddErrorMessageRow(rowNew)
                    Else
                        UpdatetableErrorMessageRow(rowNew, oErrorMessage)
                    End If
                Case oErrorMessage.isChanged
                    ' A changed object with no matching row is skipped, not inserted.
                    rowChanged = tableErrorMessage.FindByID(oErrorMessage.ID)
                    If rowChanged IsNot Nothing Then
                        UpdatetableErrorMessageRow(rowChanged, oErrorMessage)
                    End If
            End Select
        Next

        ' Deletions run after inserts and updates, so an object in both lists loses its row. For
        ' example, a new object is added above and then removed outright here, because its row is
        ' still in the Added state.
        DeletetableErrorMessageRow(_entity.ErrorMessageDeletedList, tableErrorMessage)

    End Sub
End Class
