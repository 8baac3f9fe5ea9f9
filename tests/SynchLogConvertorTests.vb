''' <summary>
''' Tests a log convertor that loads log result rows, attaches detail rows by matching log ID, and
''' reads open clinics. DBNull columns are expected to become Nothing, or Guid.Empty for GUID keys.
''' Writing the same entity back unflagged is expected to leave the dataset unchanged.
''' </summary>
Public Class SynchLogConvertorTests

    <Fact>
    Public Sub LoadsLogsWithTheirDetailsAndOpenClinics()
        Dim ds As New SynchLogResultDataset()
        Dim lsID As Guid = Guid.NewGuid(), sgID As Guid = Guid.NewGuid()
        Dim d As New Date(2020, 1, 1)
        Dim n As Object = DBNull.Value
        ds.SynchLogResult.Rows.Add(lsID, Guid.NewGuid(), 1S, 5, d, 10, d, 20, "U", 2, "S", sgID, d)
        ' Almost every column is DBNull here, including the log ID, to check how empty values
        ' load; the SG_ID and the 0 and "F" values are still set.
        ds.SynchLogResult.Rows.Add(n, n, 2S, n, n, n, n, n, n, 0, "F", sgID, n)
        Dim detail As DataTable = ds.SynchronizationLogDetail
        ' Two details belong to the first log (one with all-null fields). One belongs to an
        ' unknown log and one has no log ID, and these two must attach to nothing.
        detail.Rows.Add(lsID, "M", d, "I")
        detail.Rows.Add(lsID, n, n, n)
        detail.Rows.Add(Guid.NewGuid(), "Other", d, "I")
        detail.Rows.Add(n, "Orphan", d, "I")
        ds.OpenClinic.Rows.Add(1S, 5)
        ds.AcceptChanges()
        Dim convertor As New SynchLogConvertor()

        Dim entity As SynchLogResultDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.SynchLogResultList.Count)
        Dim full As SynchLogResult = entity.SynchLogResultList(0)
        Assert.Equal(lsID, full.LS_ID)
        Assert.Equal(20, full.DownloadDuration)
        Assert.Equal(d, full.SynchStartDt.Value)
        Assert.Equal(2, full.SynchronizationLogDetailList.Count)
        Dim bare As SynchronizationLogDetail = full.SynchronizationLogDetailList.Find(Function(x) x.EventMessage Is Nothing)
        Assert.Null(bare.Dt)
        Assert.Null(bare.MessageType)
        Dim empty As SynchLogResult = entity.SynchLogResultList(1)
        ' Null GUID columns come back as Guid.Empty rather than Nothing, while nullable dates and
        ' numbers come back as Nothing.
        Assert.Equal(Guid.Empty, empty.LS_ID)
        Assert.Equal(Guid.Empty, empty.LAP_ID)
        Assert.Null(empty.FFClinicID)
        Assert.Null(empty.StartUploadDt)
        Assert.Null(empty.UserID)
        Assert.Equal(sgID, empty.SG_ID)
        ' The null-ID log does not pick up the orphan detail whose log ID is also null.
        Assert.Empty(empty.SynchronizationLogDetailList)
        Assert.Equal(5, entity.OpenClinicList.Single().FFClinicID)

        ' No entity is flagged new or changed, so the write is expected to leave no pending
        ' changes.
        convertor.LoadCollectionIntoDataset(ds, entity)
        Assert.False(ds.HasChanges())
    End Sub

End Class
