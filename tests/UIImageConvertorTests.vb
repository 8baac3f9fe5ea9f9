''' <summary>
''' Tests an image convertor round trip. Rows load into entities with their bytes, type code, staff
''' ID and date. Edits then write back: the changed row is modified with its InsertDt kept, the new
''' entity is added with a fresh InsertDt, the deleted entity's row is marked Deleted, and a changed
''' entity with no row is skipped.
''' </summary>
Public Class UIImageConvertorTests

    <Fact>
    Public Sub LoadsImagesAndWritesBackNewChangedAndDeleted()
        Dim ds As New UIImagesDataset()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid(), staffID As Guid = Guid.NewGuid()
        Dim d As New Date(2020, 1, 1)
        ds.UIOutputImage.Rows.Add(keptID, d, New Byte() {1, 2}, "PNG", staffID)
        ds.UIOutputImage.Rows.Add(goneID, d, New Byte() {3}, "GIF", staffID)
        ds.AcceptChanges()
        ' Held before the write, because FindByID may not return the row after it is deleted.
        Dim goneRow As DataRow = ds.UIOutputImage.FindByID(goneID)
        Dim convertor As New UIImageConvertor()

        Dim entity As UIImagesDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.UIOutputImageList.Count)
        Dim kept As UIOutputImage = entity.UIOutputImageList.Find(Function(x) x.ID = keptID)
        Assert.Equal(New Byte() {1, 2}, kept.OutputImage)
        Assert.Equal("PNG", kept.ImageTypeCd)
        Assert.Equal(staffID, kept.InsertStfpId)
        Assert.Equal(d, kept.InsertDt)

        kept.isChanged = True
        kept.ImageTypeCd = "JPG"
        Dim added As New UIOutputImage With {.ID = Guid.NewGuid(), .OutputImage = New Byte() {4}, .ImageTypeCd = "BMP", .isNew = True}
        entity.UIOutputImageList.Add(added)
        ' A changed entity whose ID has no row; it must add nothing.
        entity.UIOutputImageList.Add(New UIOutputImage With {.ID = Guid.NewGuid(), .isChanged = True})
        entity.UIOutputImageDeletedList.Add(entity.UIOutputImageList.Find(Function(x) x.ID = goneID))
        Dim before As Date = Date.UtcNow
        convertor.LoadCollectionIntoDataset(ds, entity)

        ' Kept, the added row, and the deleted row, which still counts in Rows until changes are
        ' accepted; the unmatched changed entity adds none.
        Assert.Equal(3, ds.UIOutputImage.Rows.Count)
        Dim keptRow As UIImagesDataset.UIOutputImageRow = ds.UIOutputImage.FindByID(keptID)
        Assert.Equal(DataRowState.Modified, keptRow.RowState)
        Assert.Equal("JPG", keptRow.ImageTypeCd)
        ' The update keeps the original insert date.
        Assert.Equal(d, keptRow.InsertDt)
        Dim addedRow As UIImagesDataset.UIOutputImageRow = ds.UIOutputImage.FindByID(added.ID)
        Assert.Equal(DataRowState.Added, addedRow.RowState)
        Assert.Equal(New Byte() {4}, addedRow.OutputImage)
        Assert.True(addedRow.InsertDt >= before)
        Assert.Equal(DataRowState.Deleted, goneRow.RowState)
    End Sub

End Class
