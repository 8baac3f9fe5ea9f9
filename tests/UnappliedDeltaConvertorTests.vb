''' <summary>
''' Round-trips LaptopDiffgram rows of an UnappliedDeltaDataset through UnappliedDeltaConvertor. Two
''' accepted rows are loaded into entity items, one fully populated and one mostly DBNull; the items
''' are then edited, added to and deleted before being written back into the same dataset. The test
''' expects the load to turn DBNull into Nothing, except LS_ID, which becomes Guid.Empty. On
''' write-back, Guid.Empty and empty strings become null and each item's flag sets the row state.
''' </summary>
Public Class UnappliedDeltaConvertorTests

    <Fact>
    Public Sub LoadsDiffgramsAndWritesBackNewChangedAndDeleted()
        Dim ds As New UnappliedDeltaDataset()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid(), lsID As Guid = Guid.NewGuid()
        Dim d As New Date(2020, 1, 1)
        Dim n As Object = DBNull.Value
        ds.LaptopDiffgram.Rows.Add(keptID, "D", "1", New Byte() {1, 2}, "M", 3, lsID, d, d, d, "Desc", 4S, 5)
        ds.LaptopDiffgram.Rows.Add(goneID, "D", "1", New Byte() {}, n, n, n, d, n, d, n, n, n)
        ' Puts both rows in the Unchanged state, so the later RowState checks show only what the
        ' write-back did.
        ds.AcceptChanges()
        ' The row is fetched now so that its state can be checked after the write-back marks it
        ' deleted.
        Dim goneRow As DataRow = ds.LaptopDiffgram.FindByID(goneID)
        Dim convertor As New UnappliedDeltaConvertor()

        Dim entity As UnappliedDeltaDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.LaptopDiffgramList.Count)
        Dim kept As LaptopDiffgram = entity.LaptopDiffgramList.Find(Function(x) x.ID = keptID)
        Assert.Equal(New Byte() {1, 2}, kept.Diffgram)
        Assert.Equal(lsID, kept.LS_ID)
        Assert.Equal("Desc", kept.Description)
        Assert.Equal(4S, kept.FFLocalAgencyID)
        Assert.Equal(5, kept.FFClinicID)
        Dim gone As LaptopDiffgram = entity.LaptopDiffgramList.Find(Function(x) x.ID = goneID)
        Assert.Null(gone.LaptopMachNm)
        Assert.Null(gone.FFIDGrouping)
        Assert.Equal(Guid.Empty, gone.LS_ID)
        Assert.Null(gone.ProcessedDt)
        Assert.Null(gone.FFLocalAgencyID)
        Assert.Null(gone.FFClinicID)

        kept.isChanged = True
        kept.LS_ID = Guid.Empty
        kept.LaptopMachNm = ""
        kept.Description = "New"
        kept.FFClinicID = Nothing
        kept.UpdateDt = New Date(2021, 1, 1)
        Dim added As New LaptopDiffgram With {.ID = Guid.NewGuid(), .DatasetNm = "N", .Diffgram = New Byte() {9}, .LS_ID = lsID, .FFLocalAgencyID = 7S, .isNew = True}
        entity.LaptopDiffgramList.Add(added)
        ' A changed item with no matching row adds nothing: the expected count of 3 is kept,
        ' added, and the deleted row, which stays in Rows until AcceptChanges.
        entity.LaptopDiffgramList.Add(New LaptopDiffgram With {.ID = Guid.NewGuid(), .isChanged = True})
        entity.LaptopDiffgramDeletedList.Add(gone)
        ' The added item sets no InsertDt, so the row's InsertDt must be stamped during write-back
        ' at or after this time.
        Dim before As Date = Date.UtcNow
        convertor.LoadCollectionIntoDataset(ds, entity)

        Assert.Equal(3, ds.LaptopDiffgram.Rows.Count)
        Dim keptRow As UnappliedDeltaDataset.LaptopDiffgramRow = ds.LaptopDiffgram.FindByID(keptID)
        Assert.Equal(DataRowState.Modified, keptRow.RowState)
        Assert.True(keptRow.IsLS_IDNull())
        Assert.True(keptRow.IsLaptopMachNmNull())
        ' A changed row keeps its original InsertDt but takes UpdateDt from the item.
        Assert.Equal(d, keptRow.InsertDt)
        Assert.Equal(New Date(2021, 1, 1), keptRow.UpdateDt)
        Assert.Equal("New", keptRow.Description)
        Assert.True(keptRow.IsFFClinicIDNull())
        Dim addedRow As UnappliedDeltaDataset.LaptopDiffgramRow = ds.LaptopDiffgram.FindByID(added.ID)
        Assert.Equal(DataRowState.Added, addedRow.RowState)
        Assert.Equal(lsID, addedRow.LS_ID)
        Assert.True(addedRow.InsertDt >= before)
        Assert.Equal(7S, addedRow.FFLocalAgencyID)
        Assert.Equal(DataRowState.Deleted, goneRow.RowState)
    End Sub

End Class
