''' <summary>
''' The read-only convertors of lists and messages: each loads a row with its nullable columns
''' null and one with them set.
''' </summary>
Public Class ReadOnlyConvertorsTests

    Private Shared ReadOnly Day As New Date(2020, 1, 1)
    ''' <summary>
    ''' Broadcast start time; the second broadcast row adds one hour to it for EndDtTm.
    ''' </summary>
    Private Shared ReadOnly Start As New DateTimeOffset(2020, 1, 1, 9, 0, 0, TimeSpan.Zero)

    <Fact>
    Public Sub MessagesReadOnlyConvertorLoads()
        Dim ds As New MessagesReadOnlyDataset()
        Dim id As Guid = Guid.NewGuid()
        ds.MessageReadOnly.Rows.Add(id, "Title", "General", True, "Body", DBNull.Value)
        ' PostedDate is held as text, so the loaded value is compared as the same string without
        ' parsing.
        ds.MessageReadOnly.Rows.Add(Guid.NewGuid(), "Other", "General", False, "Body", "01/02/2020")
        ds.AcceptChanges()
        Dim convertor As New MessagesReadOnlyConvertor()

        ' The loaded list is read from the returned entity; convertor.Entity is what gets passed
        ' back below.
        Dim list As List(Of MessageReadOnly) = convertor.LoadDatasetIntoCollection(ds).MessageReadOnlyList

        Assert.Equal(id, list(0).ID)
        Assert.Equal("General", list(0).Category)
        Assert.True(list(0).HighPriorityIn)
        Assert.Null(list(0).PostedDate)
        Assert.Equal("01/02/2020", list(1).PostedDate)
        ' Writing the loaded entity back must leave the dataset with no changes.
        convertor.LoadCollectionIntoDataset(ds, convertor.Entity)
        Assert.Null(ds.GetChanges())
    End Sub

    <Fact>
    Public Sub BroadcastMessageReadOnlyConvertorLoads()
        Dim ds As New BroadcastMessageReadOnlyDataset()
        ' Same body and user on both rows; only EndDtTm differs, null in the first.
        ds.BroadcastMessageReadOnly.Rows.Add(Guid.NewGuid(), "Body", "jdoe", Start, DBNull.Value)
        ds.BroadcastMessageReadOnly.Rows.Add(Guid.NewGuid(), "Body", "jdoe", Start, Start.AddHours(1))
        ds.AcceptChanges()

        Dim list As List(Of BroadcastMessageReadOnly) = New BroadcastMessageReadOnlyConvertor().LoadDatasetIntoCollection(ds).BroadcastMessageReadOnlyList

        Assert.Equal("jdoe", list(0).UserID)
        Assert.Equal(Start, list(0).StartDtTm)
        Assert.Null(list(0).EndDtTm)
        Assert.Equal(Start.AddHours(1), list(1).EndDtTm)
    End Sub

    <Fact>
    Public Sub ErrorLogSearchConvertorLoads()
        Dim ds As New ErrorLogSearchResultsDataset()
        Dim session As Guid = Guid.NewGuid()
        ' The first row leaves the stack trace, log type, description, session, status and user
        ' null.
        ds.SearchErrorLogs.Rows.Add(Guid.NewGuid(), 7, DBNull.Value, DBNull.Value, DBNull.Value, "PC1", "Err", DBNull.Value, "App", "Sys", DBNull.Value, DBNull.Value, Day, Day, "DB")
        ds.SearchErrorLogs.Rows.Add(Guid.NewGuid(), 8, "at X", "E", "Boom", "PC2", "Err", session, "App", "Sys", "New", "jdoe", Day, Day, "DB")
        ds.AcceptChanges()

        Dim list As List(Of SearchErrorLogs) = New ErrorLogSearchConvertor().LoadDatasetIntoCollection(ds).SearchErrorLogsList

        Dim bare As SearchErrorLogs = list(0), full As SearchErrorLogs = list(1)
        Assert.Equal(7, bare.FFIDGrouping)
        Assert.Equal("PC1", bare.Computer)
        Assert.Equal("DB", bare.DBSource)
        ' Null strings load as Nothing here, not as empty strings.
        Assert.True(bare.StackTrace Is Nothing AndAlso bare.ErrorLogType Is Nothing AndAlso bare.Description Is Nothing)
        ' A null SessionID loads as an empty nullable, not as Guid.Empty.
        Assert.True(bare.Status Is Nothing AndAlso bare.UserID Is Nothing AndAlso Not bare.SessionID.HasValue)
        Assert.Equal(New String() {"at X", "E", "Boom", "New", "jdoe"}, {full.StackTrace, full.ErrorLogType, full.Description, full.Status, full.UserID})
        Assert.Equal(session, full.SessionID)
    End Sub

    <Fact>
    Public Sub BatchLogResultConvertorLoads()
        Dim ds As New BatchLogResultDataset()
        Dim group As Guid = Guid.NewGuid()
        ' Detail, SortOrder and GroupId are null in the first row; SortOrder is a byte array.
        ds.BatchLogResult.Rows.Add(Guid.NewGuid(), "EBT", "R1", Day, DBNull.Value, DBNull.Value, DBNull.Value)
        ds.BatchLogResult.Rows.Add(Guid.NewGuid(), "EBT", "R2", Day, "Done", New Byte() {1, 2}, group)
        ds.AcceptChanges()

        Dim list As List(Of BatchLogResult) = New BatchLogResultConvertor().LoadDatasetIntoCollection(ds).BatchLogResultList

        Assert.Equal("R1", list(0).RecordCd)
        Assert.Equal(Day, list(0).InsertDt)
        Assert.Null(list(0).Detail)
        Assert.Null(list(0).SortOrder)
        ' A null GroupId loads as Guid.Empty, while null Detail and SortOrder load as Nothing.
        Assert.Equal(Guid.Empty, list(0).GroupId)
        Assert.Equal("Done", list(1).Detail)
        ' xUnit compares arrays element by element, so both bytes must come through unchanged.
        Assert.Equal(New Byte() {1, 2}, list(1).SortOrder)
        Assert.Equal(group, list(1).GroupId)
    End Sub

    <Fact>
    Public Sub AuthorizationKeysConvertorLoads()
        Dim ds As New AuthorizationKeysDataSet()
        ' The rows are keyed by a Short agency ID and an Integer clinic ID; only the authorization
        ' key is null in the first row.
        ds.AuthorizationKeys.Rows.Add(12S, "Agency", 345, "Clinic", DBNull.Value)
        ds.AuthorizationKeys.Rows.Add(13S, "Agency", 346, "Other", "KEY")
        ds.AcceptChanges()

        Dim list As List(Of AuthorizationKeys) = New AuthorizationKeysConvertor().LoadDatasetIntoCollection(ds).AuthorizationKeysList

        Assert.Equal(12S, list(0).FFLocalAgencyId)
        Assert.Equal(345, list(0).FFClinicId)
        Assert.Equal("Clinic", list(0).clinicName)
        Assert.Null(list(0).AuthorizationKey)
        Assert.Equal("KEY", list(1).AuthorizationKey)
    End Sub

End Class
