''' <summary>
''' Tests SignatureCaptureConvertor on a single table. A fully populated signature row and one with
''' every optional column null are loaded. Then the full one is changed, a new item is added, a
''' flagged item with no row is included and the null one is deleted. The assertions fix the null
''' mappings both ways and show that the rowless changed item adds nothing, leaving three rows.
''' </summary>
Public Class SignatureCaptureConvertorTests

    <Fact>
    Public Sub LoadsImagesAndWritesBackNewChangedAndDeleted()
        Dim ds As New SignatureCaptureDataSet()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid(), sppID As Guid = Guid.NewGuid()
        Dim d As New Date(2020, 1, 1)
        ' A +2 hour offset, whose offset itself is asserted to survive loading, not only the
        ' instant.
        Dim captured As New DateTimeOffset(2020, 1, 1, 8, 0, 0, TimeSpan.FromHours(2))
        Dim n As Object = DBNull.Value
        ds.SignatureImage.Rows.Add(keptID, Guid.NewGuid(), New Byte() {1}, sppID, "Text", "R", "P", Guid.NewGuid(), d, captured)
        ' Every column after the IDs is DBNull, apart from InsertDt.
        ds.SignatureImage.Rows.Add(goneID, Guid.NewGuid(), n, n, n, n, n, Guid.NewGuid(), d, n)
        ds.AcceptChanges()
        Dim goneRow As DataRow = ds.SignatureImage.FindByID(goneID)
        Dim convertor As New SignatureCaptureConvertor()

        Dim entity As SignatureCaptureDataSetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.SignatureImageList.Count)
        Dim kept As SignatureImage = entity.SignatureImageList.Find(Function(x) x.ID = keptID)
        Assert.Equal(sppID, kept.SPP_ID)
        Assert.Equal("R", kept.NoSignatureReasonCd)
        Assert.Equal(captured, kept.CaptureDt)
        Assert.Equal(TimeSpan.FromHours(2), kept.CaptureDt.Value.Offset)
        Dim gone As SignatureImage = entity.SignatureImageList.Find(Function(x) x.ID = goneID)
        Assert.Null(gone.CapturedImage)
        ' A null SPP_ID loads as Guid.Empty rather than Nothing.
        Assert.Equal(Guid.Empty, gone.SPP_ID)
        Assert.Null(gone.UserText)
        ' NoSignatureReasonCd loads as an empty string, while the other null strings stay Nothing.
        Assert.Equal(String.Empty, gone.NoSignatureReasonCd)
        Assert.Null(gone.PersonType)
        Assert.Null(gone.CaptureDt)

        kept.isChanged = True
        ' An empty byte array is written as an empty array. The empty SPP_ID, empty UserText and
        ' Nothing CaptureDt are written as nulls.
        kept.CapturedImage = New Byte() {}
        kept.SPP_ID = Guid.Empty
        kept.UserText = ""
        kept.CaptureDt = Nothing
        Dim added As New SignatureImage With {.ID = Guid.NewGuid(), .BFam_ID = Guid.NewGuid(), .CaptureDt = captured, .isNew = True}
        entity.SignatureImageList.Add(added)
        ' Flagged changed, but no row has this ID, so write-back adds nothing for it; the row
        ' count of three below depends on that.
        entity.SignatureImageList.Add(New SignatureImage With {.ID = Guid.NewGuid(), .isChanged = True})
        entity.SignatureImageDeletedList.Add(gone)
        Dim before As Date = Date.UtcNow
        convertor.LoadCollectionIntoDataset(ds, entity)

        ' Kept, the Deleted row still counted until AcceptChanges, and the added row.
        Assert.Equal(3, ds.SignatureImage.Rows.Count)
        Dim keptRow As SignatureCaptureDataSet.SignatureImageRow = ds.SignatureImage.FindByID(keptID)
        Assert.Equal(DataRowState.Modified, keptRow.RowState)
        Assert.Empty(keptRow.CapturedImage)
        Assert.True(keptRow.IsSPP_IDNull())
        Assert.True(keptRow.IsUserTextNull())
        Assert.True(keptRow.IsCaptureDtNull())
        Assert.Equal(d, keptRow.InsertDt)
        Dim addedRow As SignatureCaptureDataSet.SignatureImageRow = ds.SignatureImage.FindByID(added.ID)
        Assert.Equal(DataRowState.Added, addedRow.RowState)
        Assert.Equal(captured, addedRow.CaptureDt)
        ' The new item never set an image, so the column is null rather than an empty array.
        Assert.True(addedRow.IsCapturedImageNull())
        Assert.True(addedRow.InsertDt >= before)
        Assert.Equal(DataRowState.Deleted, goneRow.RowState)
    End Sub

End Class
