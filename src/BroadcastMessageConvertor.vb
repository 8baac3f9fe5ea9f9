' Converts broadcast messages between the typed BroadcastMessageDataset table and a serializable
' BroadcastMessageDatasetEntity, which holds a live list and a deleted list of BroadcastMessage
' objects. LoadDatasetIntoCollection reads each table row into a fresh entity.
' LoadCollectionIntoDataset replays an entity onto the table: new objects become added or
' overwritten rows, changed objects overwrite their matching rows, and objects in the deleted list
' have their rows deleted. Both directions work through the shared _entity field, so each public
' call replaces whatever the Entity property held before.
Imports System.Runtime.Serialization

Public Class BroadCastMessageConvertor

#Region "Properties"

    ''' <summary>
    ''' Holds the entity from the last public call. The private helpers read and fill this field
    ''' instead of taking it as a parameter, so it must be set before any of them runs.
    ''' </summary>
    Private _entity As BroadcastMessageDatasetEntity

    Public Overridable Property Entity() As BroadcastMessageDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As BroadcastMessageDatasetEntity)
            _entity = value
        End Set
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Each call starts from a new entity, so rows are never appended to an earlier result. An
    ''' empty table yields an entity whose two lists are both empty.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As Datasets.BroadcastMessageDataset) As BroadcastMessageDatasetEntity

        ' ** Instantiate the collection.
        _entity = New BroadcastMessageDatasetEntity

        ' ** The datadapter fill method populates the dataset table.
        Dim tableBroadcastMessage As Datasets.BroadcastMessageDataset.BroadcastMessageDataTable = thisDataset.BroadcastMessage

        ' ** Copy the datatable data into collection
        LoadBroadcastMessage(tableBroadcastMessage)

        Return _entity

    End Function

    ''' <summary>
    ''' Rows are edited in place and the table is not cleared first. Rows whose IDs appear in
    ''' neither list are left untouched, and ADO.NET records each edit in the row's RowState.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As Datasets.BroadcastMessageDataset, ByVal entity As BroadcastMessageDatasetEntity)

        ' ** The entity is filled in the service, where it is available outside
        ' ** this wrapper. This just repopulates the dataset structure from the
        ' ** complete collection class.
        _entity = entity

        ' ** The datadapter fill method populates the dataset table.
        Dim tableBroadcastMessage As Datasets.BroadcastMessageDataset.BroadcastMessageDataTable = thisDataset.BroadcastMessage

        ' ** Copy the entity data into datatable.
        LoadBroadcastMessageList(tableBroadcastMessage)

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Copies each row field by field into a new BroadcastMessage and appends it to the live list
    ''' in table order. The deleted list is left empty.
    ''' </summary>
    Private Sub LoadBroadcastMessage(ByVal tableBroadcastMessage As Datasets.BroadcastMessageDataset.BroadcastMessageDataTable)

        Dim BroadcastMessage As BroadcastMessage
        Dim rowBroadcastMessage As Datasets.BroadcastMessageDataset.BroadcastMessageRow

        For Each rowBroadcastMessage In tableBroadcastMessage.Rows

            BroadcastMessage = New BroadcastMessage
            BroadcastMessage.ID = rowBroadcastMessage.ID
            BroadcastMessage.Title = rowBroadcastMessage.Title
            BroadcastMessage.Body = rowBroadcastMessage.Body
            BroadcastMessage.InsertStfpID = rowBroadcastMessage.InsertStfpID
            BroadcastMessage.InsertDt = rowBroadcastMessage.InsertDt
            BroadcastMessage.ModifyStfpID = rowBroadcastMessage.ModifyStfpID
            BroadcastMessage.ModifyDt = rowBroadcastMessage.ModifyDt
            BroadcastMessage.StartDtTm = rowBroadcastMessage.StartDtTm
            ' A typed row's getter throws on a DBNull cell, so the null test must come first. A
            ' missing end time becomes an empty Nullable.
            If rowBroadcastMessage.IsEndDtTmNull Then
                BroadcastMessage.EndDtTm = Nothing
            Else
                BroadcastMessage.EndDtTm = rowBroadcastMessage.EndDtTm
            End If

            _entity.BroadcastMessageList.Add(BroadcastMessage)

        Next

    End Sub

    Private Sub UpdatetableBroadcastMessageRow(ByVal row As Datasets.BroadcastMessageDataset.BroadcastMessageRow, ByVal obj As BroadcastMessage)

        row.ID = obj.ID
        row.Title = obj.Title
        row.Body = obj.Body
        row.InsertStfpID = obj.InsertStfpID
        ' A new object gets the current UTC time as InsertDt, so any insert time it already
        ' carries is replaced on its first write.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt is stamped with UTC now whenever the object is new or changed. Only an object
        ' with neither flag keeps its own value.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.StartDtTm = obj.StartDtTm
        ' An absent end time is stored as DBNull through SetEndDtTmNull, so the IsEndDtTmNull test
        ' in LoadBroadcastMessage sees it on the next read.
        If obj.EndDtTm.HasValue Then
            row.EndDtTm = obj.EndDtTm
        Else
            row.SetEndDtTmNull()
        End If

    End Sub

    ''' <summary>
    ''' Looks up each object's row by ID and deletes it. An ID with no row is skipped, so an object
    ''' removed before it was ever written causes no error.
    ''' </summary>
    Private Sub DeletetableBroadcastMessageRow(ByVal BroadcastMessageList As Base.BusinessObjects.ServiceList(Of BroadcastMessage), ByVal tableBroadcastMessage As Datasets.BroadcastMessageDataset.BroadcastMessageDataTable)

        Dim rowBroadcastMessage As Datasets.BroadcastMessageDataset.BroadcastMessageRow
        Dim obj As BroadcastMessage

        ' ** Remove deleted entries from the dataset
        For Each obj In BroadcastMessageList

            rowBroadcastMessage = tableBroadcastMessage.FindByID(obj.ID)

            If Not rowBroadcastMessage Is Nothing Then
                ' In ADO.NET, deleting a row that was added since the last AcceptChanges removes
                ' it from the table at once. A row that existed before is only marked Deleted.
                rowBroadcastMessage.Delete()
            End If

        Next

    End Sub

    Private Sub DeletetableBroadcastMessageRow(ByVal rows As Datasets.BroadcastMessageDataset.BroadcastMessageRow())

        ' ** Remove deleted entries from the dataset
        Dim row As Datasets.BroadcastMessageDataset.BroadcastMessageRow
        For Each row In rows
            row.Delete()
        Next

    End Sub

    ''' <summary>
    ''' Processes the live list first and the deleted list last, so an ID that is in both lists ends
    ''' up deleted. For example, a new object with ID X is first added as a row, and the delete pass
    ''' then finds that freshly added row and removes it outright.
    ''' </summary>
    Private Sub LoadBroadcastMessageList(ByVal tableBroadcastMessage As Datasets.BroadcastMessageDataset.BroadcastMessageDataTable)

        Dim obj As BroadcastMessage
        Dim dtrow As Datasets.BroadcastMessageDataset.BroadcastMessageRow
        Dim row As Datasets.BroadcastMessageDataset.BroadcastMessageRow

        ' ** Load updates into the datatable
        For Each obj In _entity.BroadcastMessageList

            ' Select Case True runs only the first case that is True. An object flagged both new
            ' and changed takes the insert branch, and an object with neither flag is skipped.
            Select Case True

                Case obj.isNew

                    ' ** New record, so insert into the datatable.
                    dtrow = tableBroadcastMessage.FindByID(obj.ID)
                    ' An existing row with this ID is overwritten rather than added, because a
                    ' second row with the same FindByID key would clash with the table's primary
                    ' key.
                    If dtrow Is Nothing Then
                        dtrow = DirectCast(tableBroadcastMessage.NewRow, Datasets.BroadcastMessageDataset.BroadcastMessageRow)
                        UpdatetableBroadcastMessageRow(dtrow, obj)
                        tableBroadcastMessage.AddBroadcastMessageRow(dtrow)
                    Else
                        ' ** This was most likley an add and then delete and then an add again.
                        UpdatetableBroadcastMessageRow(dtrow, obj)
                    End If

                Case obj.isChanged

                    ' ** Changed record; find and update business rules datatable with current data.
                    row = tableBroadcastMessage.FindByID(obj.ID)

                    ' A changed object whose row is missing is dropped without error, so the
                    ' update path never creates a row.
                    If Not row Is Nothing Then
                        UpdatetableBroadcastMessageRow(row, obj)
                    End If

            End Select

        Next

        ' ** Now find all deletes
        DeletetableBroadcastMessageRow(_entity.BroadcastMessageDeletedList, tableBroadcastMessage)

    End Sub

#End Region

End Class

<DataContract()> _
Public Class BroadcastMessageDatasetEntity

#Region "Public Properties"

    Private _disconnected As Boolean
    <DataMember()> _
    Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(ByVal value As Boolean)
            _disconnected = value
        End Set
    End Property

    Private _sessionID As Guid
    <DataMember()> _
    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal value As Guid)
            _sessionID = value
        End Set
    End Property

#End Region

#Region "Public Constructors"

    Public Sub New()
    End Sub

#End Region


#Region "Service Property"

    Private _ServiceMessages As New Base.BusinessObjects.ServiceList(Of String)
    <DataMember()> _
    Public Overridable Property ServiceMessages() As Base.BusinessObjects.ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(ByVal value As Base.BusinessObjects.ServiceList(Of String))
            _ServiceMessages = value
        End Set
    End Property

#End Region

#Region "BroadcastMessageList Property"

    Private _BroadcastMessageList As New Base.BusinessObjects.ServiceList(Of BroadcastMessage)
    <DataMember()> _
    Public Overridable Property BroadcastMessageList() As Base.BusinessObjects.ServiceList(Of BroadcastMessage)
        Get
            Return _BroadcastMessageList
        End Get
        Set(ByVal value As Base.BusinessObjects.ServiceList(Of BroadcastMessage))
            _BroadcastMessageList = value
        End Set
    End Property

    Private _BroadcastMessageDeletedList As New Base.BusinessObjects.ServiceList(Of BroadcastMessage)
    <DataMember()> _
    Public Overridable Property BroadcastMessageDeletedList() As Base.BusinessObjects.ServiceList(Of BroadcastMessage)
        Get
            Return _BroadcastMessageDeletedList
        End Get
        Set(ByVal value As Base.BusinessObjects.ServiceList(Of BroadcastMessage))
            _BroadcastMessageDeletedList = value
        End Set
    End Property
#End Region

End Class
