''' <summary>
''' The one-table convertors that write back: Message, BroadcastMessage, CacheConfig and
''' ErrorMessage. Each test loads a kept row and a row to delete, then writes back a change to
''' the kept one, a new item and the deletion.
''' </summary>
Public Class MessageConvertorsTests

    Private Shared ReadOnly Day As New Date(2020, 1, 1)
    ''' <summary>
    ''' A posted time with a non-zero offset, shared by the message and broadcast tests for their
    ''' date columns.
    ''' </summary>
    Private Shared ReadOnly Posted As New DateTimeOffset(2020, 1, 1, 9, 0, 0, TimeSpan.FromHours(-5))
    Private Shared ReadOnly Stf As Guid = Guid.NewGuid()

    ''' <summary>
    ''' Asserts the kept row Modified, the added row Added and the gone row Deleted, and returns
    ''' the kept and added rows.
    ''' </summary>
    Private Shared Function Written(ByVal table As DataTable, ByVal keptID As Guid, ByVal addedID As Guid, ByVal gone As DataRow) As DataRow()
        ' Kept and added rows are looked up by primary key after write-back, while gone arrives as
        ' a row reference captured before it.
        Dim kept As DataRow = table.Rows.Find(keptID), added As DataRow = table.Rows.Find(addedID)
        Assert.Equal(DataRowState.Modified, kept.RowState)
        Assert.Equal(DataRowState.Added, added.RowState)
        Assert.Equal(DataRowState.Deleted, gone.RowState)
        Return New DataRow() {kept, added}
    End Function

    <Fact>
    Public Sub MessageConvertorLoadsAndWritesBack()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid()
        Dim ds As New Messages()
        ' The kept row has a null expiration and a null business service code, and the gone row
        ' sets both, so each mapping is seen both ways.
        ds.Message.Rows.Add(keptID, "Kept", "G", True, Posted, DBNull.Value, "Body", DBNull.Value, Stf, Day, Stf, Day)
        ds.Message.Rows.Add(goneID, "Gone", "G", False, Posted, Posted.AddDays(1), "Body", "SA", Stf, Day, Stf, Day)
        ds.AcceptChanges()
        Dim convertor As New MessageConvertor()

        Dim entity As MessagesEntity = convertor.LoadDatasetIntoCollection(ds)

        Dim kept As Message = entity.MessageList(0), gone As Message = entity.MessageList(1)
        Assert.Equal(Posted, kept.PostedDt)
        Assert.False(kept.ExpirationDt.HasValue)
        ' A null BusinessServiceCd loads as an empty string, while a null ExpirationDt loads as an
        ' empty nullable.
        Assert.Equal(String.Empty, kept.BusinessServiceCd)
        Assert.Equal(Posted.AddDays(1), gone.ExpirationDt)
        Assert.Equal("SA", gone.BusinessServiceCd)

        kept.isChanged = True
        kept.ExpirationDt = Posted.AddDays(2)
        ' The empty BusinessServiceCd on the new item is expected to reach its row as null.
        Dim added As New Message With {.ID = Guid.NewGuid(), .Title = "New", .CategoryCd = "G", .Body = "B", .PostedDt = Posted, .BusinessServiceCd = "", .isNew = True}
        entity.MessageList.Add(added)
        entity.MessageDeletedList.Add(gone)
        ' Captured before write-back so that its Deleted state can be checked afterwards by
        ' reference.
        Dim goneRow As DataRow = ds.Message.FindByID(goneID)
        convertor.LoadCollectionIntoDataset(ds, entity)

        Dim rows() As DataRow = Written(ds.Message, keptID, added.ID, goneRow)
        Dim keptRow As Messages.MessageRow = rows(0), addedRow As Messages.MessageRow = rows(1)
        Assert.Equal(Posted.AddDays(2), keptRow.ExpirationDt)
        ' The kept message still holds the empty code it was loaded with, and write-back turns
        ' that back into null.
        Assert.True(keptRow.IsBusinessServiceCdNull())
        Assert.True(addedRow.IsExpirationDtNull() AndAlso addedRow.IsBusinessServiceCdNull())
    End Sub

    <Fact>
    Public Sub BroadcastMessageConvertorLoadsAndWritesBack()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid()
        Dim ds As New BroadcastMessageDataset()
        ' StartDtTm and EndDtTm are DateTimeOffset columns; only EndDtTm is null in the kept row.
        ds.BroadcastMessage.Rows.Add(keptID, "Kept", "Body", Stf, Day, Stf, Day, Posted, DBNull.Value)
        ds.BroadcastMessage.Rows.Add(goneID, "Gone", "Body", Stf, Day, Stf, Day, Posted, Posted.AddHours(1))
        ds.AcceptChanges()
        Dim convertor As New BroadCastMessageConvertor()

        Dim entity As BroadcastMessageDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Dim kept As BroadcastMessage = entity.BroadcastMessageList(0)
        Assert.Equal(Posted, kept.StartDtTm)
        Assert.Null(kept.EndDtTm)
        Assert.Equal(Posted.AddHours(1), entity.BroadcastMessageList(1).EndDtTm)

        kept.isChanged = True
        kept.EndDtTm = Posted.AddHours(2)
        Dim added As New BroadcastMessage With {.ID = Guid.NewGuid(), .Title = "New", .Body = "B", .StartDtTm = Posted, .isNew = True}
        entity.BroadcastMessageList.Add(added)
        ' The deleted item is taken by index, so it also stays in BroadcastMessageList.
        entity.BroadcastMessageDeletedList.Add(entity.BroadcastMessageList(1))
        Dim goneRow As DataRow = ds.BroadcastMessage.FindByID(goneID)
        Dim before As Date = Date.UtcNow
        convertor.LoadCollectionIntoDataset(ds, entity)

        Dim rows() As DataRow = Written(ds.BroadcastMessage, keptID, added.ID, goneRow)
        Dim keptRow As BroadcastMessageDataset.BroadcastMessageRow = rows(0), addedRow As BroadcastMessageDataset.BroadcastMessageRow = rows(1)
        Assert.Equal(Posted.AddHours(2), keptRow.EndDtTm)
        ' InsertDt keeps the seeded date, while ModifyDt is stamped during write-back.
        Assert.Equal(Day, keptRow.InsertDt)
        Assert.True(keptRow.ModifyDt >= before)
        Assert.True(addedRow.IsEndDtTmNull())
    End Sub

    <Fact>
    Public Sub CacheConfigConvertorLoadsAndWritesBack()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid()
        Dim ds As New CacheConfigDataset()
        ' CacheConfig has no staff or date columns; the last value, 3, is loaded as the byte
        ' CCVersionNr.
        ds.CacheConfig.Rows.Add(keptID, "Codes", True, "Table", False, 3)
        ds.CacheConfig.Rows.Add(goneID, "Old", False, "Table", True, 1)
        ds.AcceptChanges()
        Dim convertor As New CacheConfigConvertor()

        Dim entity As CacheConfigDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Dim kept As CacheConfig = entity.CacheConfigList(0)
        Assert.Equal("Codes", kept.CacheKey)
        Assert.True(kept.CheckOnStart)
        Assert.Equal(CByte(3), kept.CCVersionNr)

        kept.isChanged = True
        kept.CCVersionNr = 4
        Dim added As New CacheConfig With {.ID = Guid.NewGuid(), .CacheKey = "New", .CacheType = "List", .InMemory = True, .isNew = True}
        entity.CacheConfigList.Add(added)
        ' Index 1 is the second seeded row, so the deleted item also stays in CacheConfigList.
        entity.CacheConfigDeletedList.Add(entity.CacheConfigList(1))
        Dim goneRow As DataRow = ds.CacheConfig.FindByID(goneID)
        convertor.LoadCollectionIntoDataset(ds, entity)

        Dim rows() As DataRow = Written(ds.CacheConfig, keptID, added.ID, goneRow)
        ' The column value comes back boxed, and the byte stored from the Integer 4 matches only a
        ' CByte expectation.
        Assert.Equal(CByte(4), rows(0)("CCVersionNr"))
        Assert.Equal(True, rows(1)("InMemory"))
    End Sub

    <Fact>
    Public Sub ErrorMessageConvertorLoadsAndWritesBack()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid()
        Dim ds As New ErrorMessagesDataset()
        ' The kept row leaves Resolution and MessageBoxType null; the gone row sets them, with
        ' MessageBoxType as a Long.
        ds.ErrorMessage.Rows.Add(keptID, 100, "Failed", DBNull.Value, DBNull.Value, Stf, Day)
        ds.ErrorMessage.Rows.Add(goneID, 200, "Lost", "Retry", 4L, Stf, Day)
        ds.AcceptChanges()
        Dim convertor As New ErrorMessageConvertor()

        Dim entity As ErrorMessagesDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Dim kept As ErrorMessage = entity.ErrorMessageList(0), gone As ErrorMessage = entity.ErrorMessageList(1)
        Assert.Equal(100, kept.PublicErrorCd)
        Assert.Null(kept.Resolution)
        ' A null Resolution loads as Nothing here, unlike the empty string that Message gives for
        ' BusinessServiceCd.
        Assert.Null(kept.MessageBoxType)
        Assert.Equal("Retry", gone.Resolution)
        Assert.Equal(4L, gone.MessageBoxType)

        kept.isChanged = True
        kept.MessageBoxType = 3L
        ' The empty Resolution on the new item is expected to be written as null.
        Dim added As New ErrorMessage With {.ID = Guid.NewGuid(), .PublicErrorCd = 300, .PublicErrorDc = "New", .Resolution = "", .isNew = True}
        entity.ErrorMessageList.Add(added)
        entity.ErrorMessageDeletedList.Add(gone)
        Dim goneRow As DataRow = ds.ErrorMessage.FindByID(goneID)
        Dim before As Date = Date.UtcNow
        convertor.LoadCollectionIntoDataset(ds, entity)

        Dim rows() As DataRow = Written(ds.ErrorMessage, keptID, added.ID, goneRow)
        Dim keptRow As ErrorMessagesDataset.ErrorMessageRow = rows(0), addedRow As ErrorMessagesDataset.ErrorMessageRow = rows(1)
        Assert.Equal(3L, keptRow.MessageBoxType)
        ' kept.Resolution stayed Nothing, so its column is still null after the update.
        Assert.True(keptRow.IsResolutionNull())
        Assert.Equal(Day, keptRow.InsertDt)
        Assert.True(addedRow.IsResolutionNull() AndAlso addedRow.IsMessageBoxTypeNull())
        ' A new row's InsertDt is stamped during write-back, since the item never set one.
        Assert.True(addedRow.InsertDt >= before)
    End Sub

End Class
