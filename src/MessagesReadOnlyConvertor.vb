' Copies each row of the MessageReadOnly table into a MessageReadOnly object inside a new
' MessagesReadOnlyDatasetEntity. Only the dataset-to-entity direction fills anything;
' LoadCollectionIntoDataset just stores the entity in the Entity property and writes nothing to
' the dataset.
Imports TALMEBEX.Services.SystemAdministration.Datasets

Public Class MessagesReadOnlyConvertor
    Public Overridable Property Entity() As MessagesReadOnlyDatasetEntity
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As MessagesReadOnlyDataset) As MessagesReadOnlyDatasetEntity
        ' A fresh entity on each call keeps earlier loads out of the result; the Entity property
        ' holds only the latest one.
        Entity = New MessagesReadOnlyDatasetEntity
        Dim tableMessageReadOnly As MessagesReadOnlyDataset.MessageReadOnlyDataTable = thisDataset.MessageReadOnly
        LoadMessageReadOnly(tableMessageReadOnly)
        Return Entity()
    End Function

    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As MessagesReadOnlyDataset, ByVal entity As MessagesReadOnlyDatasetEntity)
        Me.Entity = entity
    End Sub

    Private Sub LoadMessageReadOnly(ByVal tableMessageReadOnly As MessagesReadOnlyDataset.MessageReadOnlyDataTable)
        Dim rows As DataRowCollection = tableMessageReadOnly.Rows
        Dim newMessageReadOnly As MessageReadOnly
        For Each row As MessagesReadOnlyDataset.MessageReadOnlyRow In rows
            newMessageReadOnly = New MessageReadOnly
            newMessageReadOnly.ID = row.ID
            newMessageReadOnly.Title = row.Title
            newMessageReadOnly.Category = row.Category
            newMessageReadOnly.HighPriorityIn = row.HighPriorityIn
            newMessageReadOnly.Body = row.Body
            ' PostedDate is the only column checked for null here; a null posted date becomes
            ' Nothing instead of a read from the typed column.
            If row.IsPostedDateNull Then
                newMessageReadOnly.PostedDate = Nothing
            Else
                newMessageReadOnly.PostedDate = row.PostedDate
            End If

            Me.Entity.MessageReadOnlyList.Add(newMessageReadOnly)
        Next
    End Sub

End Class
