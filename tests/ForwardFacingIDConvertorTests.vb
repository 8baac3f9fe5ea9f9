''' <summary>
''' Checks ForwardFacingIDConvertor on one fully populated ID-range row and one where every column
''' after the key is null. Nulls map to Nothing for the name and CurrentLimit, and to 0, a zero byte
''' or Date.MinValue for the rest. Writing the unmodified entity back changes nothing.
''' </summary>
Public Class ForwardFacingIDConvertorTests

    <Fact>
    Public Sub LoadsIDRangesWithNullColumnsAsDefaults()
        Dim ds As New ForwardFacingIDDataset()
        Dim staffID As Guid = Guid.NewGuid()
        Dim n As Object = DBNull.Value
        ds.ForwardFacingID.Rows.Add(Guid.NewGuid(), "Family", 100, 200, 201, 300, CByte(5), 6S, staffID, New Date(2020, 1, 1))
        ds.ForwardFacingID.Rows.Add(Guid.NewGuid(), n, n, n, n, n, n, n, n, n)
        ds.AcceptChanges()
        Dim convertor As New ForwardFacingIDConvertor()

        Dim entity As ForwardFacingIDDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.ForwardFacingIDList.Count)
        Dim full As ForwardFacingID = entity.ForwardFacingIDList(0)
        Assert.Equal("Family", full.Name)
        Assert.Equal(100, full.LastID)
        Assert.Equal(201, full.NextStartPoint)
        Assert.Equal(300, full.NextLimit)
        Assert.Equal(CByte(5), full.CacheReserveNr)
        Assert.Equal(6S, full.LaptopReserveNr)
        Assert.Equal(staffID, full.InsertStfpID)
        Dim empty As ForwardFacingID = entity.ForwardFacingIDList(1)
        Assert.Null(empty.Name)
        Assert.Equal(0, empty.LastID)
        ' LastID becomes 0 while CurrentLimit stays Nothing, so the two integer columns load
        ' differently when null.
        Assert.Null(empty.CurrentLimit)
        Assert.Equal(CByte(0), empty.CacheReserveNr)
        Assert.Equal(Date.MinValue, empty.InsertDt)

        ' No item is flagged isNew or isChanged, so write-back must leave HasChanges False.
        convertor.LoadCollectionIntoDataset(ds, entity)
        Assert.False(ds.HasChanges())
    End Sub

End Class
