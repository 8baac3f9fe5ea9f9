''' <summary>
''' Tests a template convertor round trip. Rows load into entities, and a null DisplaySeqNr becomes
''' Nothing. Edits then write back: the changed row keeps InsertDt and gets a new ModifyDt, the new
''' entity is added with a fresh InsertDt, the deleted entity's row is marked Deleted, and a changed
''' entity with no row is skipped.
''' </summary>
Public Class UITemplateConvertorTests

    <Fact>
    Public Sub LoadsTemplatesAndWritesBackNewChangedAndDeleted()
        Dim ds As New UITemplatesDataset()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid(), staffID As Guid = Guid.NewGuid()
        Dim d As New Date(2020, 1, 1)
        ds.UIOutputTemplate.Rows.Add(keptID, "Kept", "L", "Body", CByte(3), True, CByte(1), staffID, d, staffID, d, False)
        ' DisplaySeqNr is DBNull here, and the last value True is read back as RootReportIn.
        ds.UIOutputTemplate.Rows.Add(goneID, "Gone", "L", "Body", DBNull.Value, False, CByte(2), staffID, d, staffID, d, True)
        ds.AcceptChanges()
        ' Held before the write, because FindByID may not return the row after it is deleted.
        Dim goneRow As DataRow = ds.UIOutputTemplate.FindByID(goneID)
        Dim convertor As New UITemplateConvertor()

        Dim entity As UITemplatesDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.UIOutputTemplateList.Count)
        Dim kept As UIOutputTemplate = entity.UIOutputTemplateList.Find(Function(x) x.ID = keptID)
        Assert.Equal(CByte(3), kept.DisplaySeqNr)
        Assert.True(kept.CanEditIn)
        Assert.Equal(CByte(1), kept.UIOutputKey)
        Assert.Equal(d, kept.ModifyDt)
        Dim gone As UIOutputTemplate = entity.UIOutputTemplateList.Find(Function(x) x.ID = goneID)
        Assert.Null(gone.DisplaySeqNr)
        Assert.True(gone.RootReportIn)

        kept.isChanged = True
        kept.Body = "New body"
        ' Clearing DisplaySeqNr must write DBNull into the row.
        kept.DisplaySeqNr = Nothing
        Dim added As New UIOutputTemplate With {.ID = Guid.NewGuid(), .Name = "Added", .DisplaySeqNr = 7, .isNew = True}
        entity.UIOutputTemplateList.Add(added)
        ' A changed entity with no matching row; it must add nothing.
        entity.UIOutputTemplateList.Add(New UIOutputTemplate With {.ID = Guid.NewGuid(), .isChanged = True})
        entity.UIOutputTemplateDeletedList.Add(gone)
        Dim before As Date = Date.UtcNow
        convertor.LoadCollectionIntoDataset(ds, entity)

        ' Kept, added, and the deleted row, which stays in Rows as Deleted; the unmatched changed
        ' entity adds none.
        Assert.Equal(3, ds.UIOutputTemplate.Rows.Count)
        Dim keptRow As UITemplatesDataset.UIOutputTemplateRow = ds.UIOutputTemplate.FindByID(keptID)
        Assert.Equal(DataRowState.Modified, keptRow.RowState)
        Assert.Equal("New body", keptRow.Body)
        Assert.True(keptRow.IsDisplaySeqNrNull())
        Assert.Equal(d, keptRow.InsertDt)
        Assert.True(keptRow.ModifyDt >= before)
        Dim addedRow As UITemplatesDataset.UIOutputTemplateRow = ds.UIOutputTemplate.FindByID(added.ID)
        Assert.Equal(DataRowState.Added, addedRow.RowState)
        ' The entity's 7 is stored as a byte column value.
        Assert.Equal(CByte(7), addedRow.DisplaySeqNr)
        Assert.True(addedRow.InsertDt >= before)
        Assert.Equal(DataRowState.Deleted, goneRow.RowState)
    End Sub

End Class
