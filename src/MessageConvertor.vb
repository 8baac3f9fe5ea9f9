' Converts messages both ways between the Message table of the Messages typed dataset and a
' MessagesEntity holding Message objects. LoadDatasetIntoCollection builds a fresh entity from
' every table row. LoadCollectionIntoDataset stores the given entity, writes its new and changed
' messages into rows, then deletes rows for messages in its deleted list. Both directions share
' the Entity property, so it holds whichever entity the last call used. Nullable columns become
' empty values on the object side and go back to DBNull on the dataset side.
Imports TALMEBEX.Services.SystemAdministration.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects

Public Class MessageConvertor
    Public Overridable Property Entity() As MessagesEntity
    ''' <summary>
    ''' Entity is replaced with a new, empty entity before filling, so repeated calls never append
    ''' to an earlier result.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As Messages) As MessagesEntity
        Entity = New MessagesEntity
        Dim tableMessage As Messages.MessageDataTable = thisDataset.Message
        LoadMessage(tableMessage)
        Return Entity()
    End Function

    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As Messages, ByVal entity As MessagesEntity)
        Me.Entity = entity
        Dim tableMessage As Messages.MessageDataTable = thisDataset.Message
        LoadMessageList(tableMessage)
    End Sub

    Private Sub LoadMessage(ByVal tableMessage As Messages.MessageDataTable)
        Dim rows As DataRowCollection = tableMessage.Rows
        Dim newMessage As Message
        For Each row As Messages.MessageRow In rows
            newMessage = New Message
            newMessage.ID = row.ID
            newMessage.Title = row.Title
            newMessage.CategoryCd = row.CategoryCd
            newMessage.HighPriorityIn = row.HighPriorityIn
            newMessage.PostedDt = row.PostedDt
            ' The Is...Null check comes before any read of the typed column, and a null expiration
            ' date becomes an empty Nullable.
            If row.IsExpirationDtNull Then
                newMessage.ExpirationDt = New System.Nullable(Of DateTimeOffset)
            Else
                newMessage.ExpirationDt = row.ExpirationDt
            End If
            newMessage.Body = row.Body
            ' A null BusinessServiceCd becomes String.Empty; UpdatetableMessageRow turns an empty
            ' or Nothing code back into a null column, so the value survives a round trip.
            If row.IsBusinessServiceCdNull Then
                newMessage.BusinessServiceCd = String.Empty
            Else
                newMessage.BusinessServiceCd = row.BusinessServiceCd
            End If
            newMessage.InsertStfpID = row.InsertStfpID
            newMessage.InsertDt = row.InsertDt
            newMessage.ModifyStfpID = row.ModifyStfpID
            newMessage.ModifyDt = row.ModifyDt

            Me.Entity.MessageList.Add(newMessage)
        Next
    End Sub

    ''' <summary>
    ''' Copies every message field onto the row, except that the audit dates are stamped here
    ''' instead of copied when the object is new or changed.
    ''' </summary>
    Private Sub UpdatetableMessageRow(ByVal row As Messages.MessageRow, ByVal obj As Message)
        row.ID = obj.ID()
        row.Title = obj.Title
        row.CategoryCd = obj.CategoryCd
        row.HighPriorityIn = obj.HighPriorityIn
        row.PostedDt = obj.PostedDt
        If obj.ExpirationDt.HasValue Then
            row.ExpirationDt = obj.ExpirationDt
        Else
            row.SetExpirationDtNull()
        End If
        row.Body = obj.Body
        If Not String.IsNullOrEmpty(obj.BusinessServiceCd) Then
            row.BusinessServiceCd = obj.BusinessServiceCd
        Else
            row.SetBusinessServiceCdNull()
        End If

        row.InsertStfpID = obj.InsertStfpID
        ' A new object gets the current UTC time as its insert date; an existing one keeps the
        ' insert date it was read with.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow()
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' The modify date is restamped for new or changed objects, so an object with neither flag
        ' keeps the ModifyDt it was loaded with.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow()
        Else
            row.ModifyDt = obj.ModifyDt
        End If
    End Sub

    ''' <summary>
    ''' Looks up each listed message's row by ID and marks it deleted; a message with no matching
    ''' row is skipped without error.
    ''' </summary>
    Private Sub DeletetableMessageRow(ByVal MessageList As ServiceList(Of Message), ByVal tableMessage As Messages.MessageDataTable)
        Dim row As Messages.MessageRow
        For Each obj As Message In MessageList
            row = tableMessage.FindByID(obj.ID)
            If row IsNot Nothing Then row.Delete()
        Next
    End Sub

    Private Sub DeletetableMessageRow(ByVal rows As Messages.MessageRow())
        For Each row As Messages.MessageRow In rows
            row.Delete()
        Next
    End Sub

    Private Sub LoadMessageList(ByVal tableMessage As Messages.MessageDataTable)
        Dim newtableMessageRow As Messages.MessageRow
        Dim updatedtableMessageRow As Messages.MessageRow

        ' Select Case True runs only the first case that holds, so an object flagged both new and
        ' changed is treated as new; an object with neither flag leaves its row untouched.
        For Each obj As Message In Entity.MessageList
            Select Case True
                Case obj.isNew
                    ' A new object whose ID already has a row updates that row, which avoids
                    ' adding a duplicate key.
                    newtableMessageRow = tableMessage.FindByID(obj.ID)
                    If newtableMessageRow Is Nothing Then
                        newtableMessageRow = tableMessage.NewRow
                        UpdatetableMessageRow(newtableMessageRow, obj)
                        tableMessage.AddMessageRow(newtableMessageRow)
                    Else
                        UpdatetableMessageRow(newtableMessageRow, obj)
                    End If

                Case obj.isChanged
                    updatedtableMessageRow = tableMessage.FindByID(obj.ID)
                    ' A changed object with no matching row is ignored, not inserted.
                    If updatedtableMessageRow IsNot Nothing Then
                        UpdatetableMessageRow(updatedtableMessageRow, obj)
                    End If
            End Select
        Next

        ' Deletions run after inserts and updates, so a message in both lists ends with its row
        ' deleted.
        DeletetableMessageRow(Entity.MessageDeletedList, tableMessage)

    End Sub
End Class
