' Moves EBT online file sequence rows between the store and an EBTOnlineFileSequenceEntity.
' LoadEntityIntoCollection copies every row of the set into a new container.
' LoadCollectionIntoEntity takes a container back, inserts or updates a row for each new or
' changed object, and marks rows in the deleted list for deletion. All writes go only into the
' passed context, so they take effect when the caller saves that context.
Imports TALMEBEX.Services.Base.BusinessObjects
Public Class EBTOnlineFileSequenceConverter

    Private _entity As EBTOnlineFileSequenceEntity

    Public Overridable Function LoadEntityIntoCollection(ByVal objectCollection As System.Data.Entity.Core.Objects.ObjectSet(Of Datasets.EBTOnlineFileSequence)) As EBTOnlineFileSequenceEntity

        _entity = New EBTOnlineFileSequenceEntity
        Dim c = From o In objectCollection.AsEnumerable _
                        Select CopyEBTOnlineFileSequence(o)
        _entity.EBTOnlineFileSequenceList.AddRange(c)

        Return _entity

    End Function

    Private Function GetID(ByVal entity As Datasets.EBTOnlineFileSequence) As System.Guid
        Return entity.ID
    End Function

    Private Function CopyEBTOnlineFileSequence(ByVal entity As Datasets.EBTOnlineFileSequence) As EBTOnlineFileSequence
        Dim obj As EBTOnlineFileSequence
        obj = New EBTOnlineFileSequence()
        obj.ID = entity.ID
        obj.BatchCd = entity.BatchCd
        obj.NextID = entity.NextID
        obj.ModifyStfpID = entity.ModifyStfpID
        obj.ModifyDt = entity.ModifyDt
        obj.InsertStfpID = entity.InsertStfpID
        obj.InsertDt = entity.InsertDt
        Return obj
    End Function


    Public Overridable Sub LoadCollectionIntoEntity(ByVal context As Datasets.WICEntities, ByVal entity As EBTOnlineFileSequenceEntity)
        _entity = entity
        UpdateEBTFileSequenceNrList(context)
    End Sub

    Private Sub UpdateEBTFileSequenceNrList(ByVal context As Datasets.WICEntities)

        ' EBT Online file sequence will never get deleted from the table. The delete list should be always null.
        For Each obj In _entity.EBTOnlineFileSequenceList

            ' Objects flagged neither new nor changed are skipped. A new object whose ID already
            ' has a row updates that row, so no duplicate key is inserted.
            If obj.isNew = True Then
                Dim row As Datasets.EBTOnlineFileSequence = Nothing
                Dim key = New System.Data.Entity.Core.EntityKey("WICEntities.EBTOnlineFileSequences", "ID", obj.ID)
                ' TryGetObjectByKey looks in the context first, then queries the store, and fills
                ' row on success.
                If context.TryGetObjectByKey(key, row) Then
                    'row exists so update it with the current object
                    UpdateEBTOnlineFileSequence(row, obj)

                Else
                    'row does not exist so create it
                    row = Datasets.EBTOnlineFileSequence.CreateEBTOnlineFileSequence(obj.ID, obj.BatchCd, obj.InsertStfpID, DateTime.UtcNow, obj.ModifyStfpID, obj.ModifyDt, obj.NextID)

                    ' The created row takes InsertDt from DateTime.UtcNow but ModifyDt from the
                    ' object, unlike UpdateEBTOnlineFileSequence, which stamps both for new
                    ' objects.
                    context.EBTOnlineFileSequences.AddObject(row)
                End If

            ElseIf obj.isChanged = True Then
                'For update
                Dim key = New System.Data.Entity.Core.EntityKey("WICEntities.EBTOnlineFileSequences", "ID", obj.ID)
                Dim row = context.EBTOnlineFileSequences.First

                ' row is replaced by the entity found for obj.ID; a changed object with no row
                ' under its key writes nothing.
                If context.TryGetObjectByKey(key, row) Then
                    'row exists so update it with the current object
                    UpdateEBTOnlineFileSequence(row, obj)
                End If
            End If
        Next
        ' delete all the EBTOnlineFileSequence deleted in the CSLA object
        DeleteEBTOnlineFileSequence(_entity.EBTOnlineFileSequenceDeletedList, context)
    End Sub

    ''' <summary>
    ''' Copies the object onto a tracked row. For example, a changed object with InsertDt T keeps T
    ''' while ModifyDt becomes the current UTC time, and a new object gets the current UTC time in
    ''' both.
    ''' </summary>
    Private Sub UpdateEBTOnlineFileSequence(ByVal row As Datasets.EBTOnlineFileSequence, ByVal obj As EBTOnlineFileSequence)
        row.ID = obj.ID
        row.BatchCd = obj.BatchCd
        row.NextID = obj.NextID
        row.InsertStfpID = obj.InsertStfpID

        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If

        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged = True Or obj.isNew = True Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
    End Sub

    ''' <summary>
    ''' Deletes every listed ID that has a row in the context or the store. IDs with no row are
    ''' skipped, and a list that is Nothing deletes nothing.
    ''' </summary>
    Private Sub DeleteEBTOnlineFileSequence(ByVal EBTOnlineFileSequenceList As Base.BusinessObjects.ServiceList(Of EBTOnlineFileSequence), ByVal context As Datasets.WICEntities)
        If EBTOnlineFileSequenceList Is Nothing Then Return
        For Each obj In EBTOnlineFileSequenceList
            Dim row As Object = Nothing
            Dim key = New System.Data.Entity.Core.EntityKey("WICEntities.EBTOnlineFileSequences", "ID", obj.ID)
            If context.TryGetObjectByKey(key, row) Then
                ' DeleteObject only marks the row as deleted in the context; the store row is
                ' removed when the context is saved.
                context.DeleteObject(row)
            End If
        Next
    End Sub

    Public Overridable Property Entity() As EBTOnlineFileSequenceEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As EBTOnlineFileSequenceEntity)
            _entity = value
        End Set
    End Property

End Class
