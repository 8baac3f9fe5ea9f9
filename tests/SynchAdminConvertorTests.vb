''' <summary>
''' Tests a convertor that turns a four-level dataset (sync groups, laptops, laptop initializations,
''' clinics) into a tree of entity objects, and writes edits made on that tree back as row states.
''' Filled builds a fixed dataset from short names. It accepts changes so every row starts
''' Unchanged, and it records each row by ID. StateOf then reads a row's state through the table, or
''' through that record when the table's Find no longer returns the row. Each test calls
''' LoadDatasetIntoCollection, then edits the flags and lists on the tree, then calls
''' LoadCollectionIntoDataset and checks row states and values.
''' </summary>
Public Class SynchAdminConvertorTests

    ''' <summary>
    ''' Maps each short test name to a GUID made on first use, so one name means the same key in
    ''' dataset rows, entity objects and lookups; xUnit builds a new instance per test, so each test
    ''' gets fresh GUIDs.
    ''' </summary>
    Private ReadOnly ids As New Dictionary(Of String, Guid)
    ''' <summary>
    ''' Every row Filled added, keyed by ID, so StateOf can still report the state of a row that
    ''' Rows.Find no longer returns after the convertor deletes it.
    ''' </summary>
    Private ReadOnly loaded As New Dictionary(Of Guid, DataRow)

    Private Function ID(ByVal name As String) As Guid
        If Not Me.ids.ContainsKey(name) Then Me.ids(name) = Guid.NewGuid()
        Return Me.ids(name)
    End Function

    ''' <summary>
    ''' G1 (agency 1): laptops LA (IA1, IA2) and LB (IB1), clinics CA and CB.
    ''' G2 (agency 2, no FFClinicID): laptop LC (IC1), clinic CC.
    ''' </summary>
    Private Function Filled() As SynchAdminDataset
        ' Only IDs, parent IDs, agency numbers and the DBNull columns matter to the assertions;
        ' the other arguments fill the remaining columns in column order.
        Dim ds As New SynchAdminDataset()
        Dim d As New Date(2020, 1, 1)
        ' The fifth value (10S) is read back as GroupID and the sixth (5) as FFClinicID; G2 gets
        ' DBNull there, so its FFClinicID must load as Nothing.
        ds.SyncGroup.Rows.Add(Me.ID("G1"), 1S, d, "A", 10S, 5)
        ds.SyncGroup.Rows.Add(Me.ID("G2"), 2S, d, "A", 20S, DBNull.Value)
        ' Each pair is "own name, parent name"; for example "LA G1" gives a laptop row with
        ' ID("LA") under group ID("G1").
        For Each pair As String In New String() {"LA G1", "LB G1", "LC G2"}
            Dim p() As String = pair.Split(" "c)
            ds.Laptop.Rows.Add(Me.ID(p(0)), Me.ID(p(1)), "M", 1, 0S, "N", "I", "P", "S", Guid.Empty, d, "A")
        Next
        For Each pair As String In New String() {"IA1 LA", "IA2 LA", "IB1 LB", "IC1 LC"}
            Dim p() As String = pair.Split(" "c)
            ' The DBNull fifth value is expected to load as ValidationDt = Nothing, and the
            ' twelfth value (4) as FFErrorID.
            ds.LaptopInitialization.Rows.Add(Me.ID(p(0)), Me.ID(p(1)), "K", d, DBNull.Value, True, "E", "Z", 1, 2, 3, 4, "A", Guid.Empty, d)
        Next
        ' Clinic rows carry an agency number rather than a group ID; the test expects CA and CB
        ' (agency 1) under G1 and CC (agency 2) under G2, matching the groups' second column.
        For Each pair As String In New String() {"CA 1", "CB 1", "CC 2"}
            Dim p() As String = pair.Split(" "c)
            ds.SynchClinic.Rows.Add(Me.ID(p(0)), 5, CShort(p(1)), "C", "I", DBNull.Value, Guid.Empty, d, Guid.Empty, d, DBNull.Value)
        Next
        ' Marks every row Unchanged, so any Modified, Added or Deleted state seen later was set by
        ' the convertor.
        ds.AcceptChanges()
        For Each table As DataTable In ds.Tables
            For Each row As DataRow In table.Rows
                ' Relies on every table's key column being named "ID".
                Me.loaded(CType(row("ID"), Guid)) = row
            Next
        Next
        Return ds
    End Function

    Private Function StateOf(ByVal ds As DataSet, ByVal name As String) As DataRowState
        For Each table As DataTable In ds.Tables
            ' A name never seen before gets a new GUID here and matches no row; if it also is not
            ' in loaded, the fallback lookup throws.
            Dim row As DataRow = table.Rows.Find(Me.ID(name))
            If row IsNot Nothing Then Return row.RowState
        Next
        ' Only rows built by Filled are in loaded, so this branch serves rows that existed before
        ' the write and are no longer found.
        Return Me.loaded(Me.ID(name)).RowState
    End Function

    <Fact>
    Public Sub LoadsGroupTreesAndWritesBackAllFourLevels()
        Dim ds As SynchAdminDataset = Me.Filled()
        Dim convertor As New SynchAdminConvertor()

        Dim entity As SynchAdminDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.SyncGroupList.Count)
        Dim g1 As SyncGroup = entity.SyncGroupList.Find(Function(g) g.ID = Me.ID("G1"))
        Dim g2 As SyncGroup = entity.SyncGroupList.Find(Function(g) g.ID = Me.ID("G2"))
        Assert.Equal(10S, g1.GroupID)
        Assert.Equal(5, g1.FFClinicID)
        Assert.Null(g2.FFClinicID)
        Assert.Equal(2, g1.LaptopList.Count)
        Assert.Equal(2, g1.SynchClinicList.Count)
        Assert.Single(g2.SynchClinicList)
        Dim la As Laptop = g1.LaptopList.Find(Function(l) l.ID = Me.ID("LA"))
        Assert.Equal(2, la.LaptopInitializationList.Count)
        Dim ia1 As LaptopInitialization = la.LaptopInitializationList.Find(Function(i) i.ID = Me.ID("IA1"))
        Assert.Null(ia1.ValidationDt)
        Assert.Equal(4, ia1.FFErrorID)
        Dim ca As SynchClinic = g1.SynchClinicList.Find(Function(c) c.ID = Me.ID("CA"))
        Assert.Null(ca.AuthorizationKey)
        Assert.Null(ca.DisconnectedClinicIn)

        ' isChanged marks an object to be written over its row, isNew marks an object to be added,
        ' and the deleted lists mark objects whose rows should be deleted.
        g1.isChanged = True
        g1.Status = "B"
        g1.GroupID = 11S
        la.isChanged = True
        ia1.isChanged = True
        ia1.ResetKeys = Nothing
        ' IA2 stays in LaptopInitializationList while also being put in the deleted list; the
        ' deleted list must win.
        la.LaptopInitializationDeletedList.Add(la.LaptopInitializationList.Find(Function(i) i.ID = Me.ID("IA2")))
        Dim ln As New Laptop With {.ID = Me.ID("LN"), .SG_ID = g1.ID, .isNew = True}
        ln.LaptopInitializationList.Add(New LaptopInitialization With {.ID = Me.ID("IN"), .LAP_ID = ln.ID, .isNew = True})
        g1.LaptopList.Add(ln)
        ' LB is only put in the deleted list; the assertions expect its initialization IB1 to be
        ' deleted with it.
        g1.LaptopDeletedList.Add(g1.LaptopList.Find(Function(l) l.ID = Me.ID("LB")))
        ca.isChanged = True
        ca.NDTComputerNm = ""
        g1.SynchClinicDeletedList.Add(g1.SynchClinicList.Find(Function(c) c.ID = Me.ID("CB")))
        g1.SynchClinicList.Add(New SynchClinic With {.ID = Me.ID("CN"), .FFLocalAgencyID = 1, .isNew = True})
        entity.SyncGroupList.Add(New SyncGroup With {.ID = Me.ID("G3"), .FFLocalAgencyID = 3, .isNew = True})
        ' Deleting G2 must also delete LC, IC1 and CC, none of which are flagged themselves.
        entity.SyncGroupDeletedList.Add(g2)
        convertor.LoadCollectionIntoDataset(ds, entity)

        Assert.All({"G1", "LA", "IA1", "CA"}, Sub(n) Assert.Equal(DataRowState.Modified, Me.StateOf(ds, n)))
        Assert.All({"G3", "LN", "IN", "CN"}, Sub(n) Assert.Equal(DataRowState.Added, Me.StateOf(ds, n)))
        Assert.All({"G2", "LC", "IC1", "CC", "LB", "IB1", "IA2", "CB"}, Sub(n) Assert.Equal(DataRowState.Deleted, Me.StateOf(ds, n)))
        Assert.Equal("B", ds.SyncGroup.FindByID(Me.ID("G1")).Status)
        Assert.Equal(11S, ds.SyncGroup.FindByID(Me.ID("G1")).GroupID)
        ' ResetKeys = Nothing and NDTComputerNm = "" are both expected to be written as DBNull.
        Assert.True(ds.LaptopInitialization.FindByID(Me.ID("IA1")).IsResetKeysNull())
        Assert.True(ds.SynchClinic.FindByID(Me.ID("CA")).IsNDTComputerNmNull())
    End Sub

    <Fact>
    Public Sub WrittenGroupReadsBackAndGroupWithoutRowKeepsItsChildrenOut()
        Dim ds As SynchAdminDataset = Me.Filled()
        ' G3 is new and has no row yet. G4 is marked changed but has no row in the dataset, and
        ' neither does its new laptop L4.
        Dim entity As New SynchAdminDatasetEntity()
        entity.SyncGroupList.Add(New SyncGroup With {.ID = Me.ID("G3"), .FFLocalAgencyID = 3, .Status = "N", .GroupID = 30S, .isNew = True})
        Dim lost As New SyncGroup With {.ID = Me.ID("G4"), .isChanged = True}
        lost.LaptopList.Add(New Laptop With {.ID = Me.ID("L4"), .SG_ID = lost.ID, .isNew = True})
        entity.SyncGroupList.Add(lost)

        Call New SynchAdminConvertor().LoadCollectionIntoDataset(ds, entity)
        ' Commits the written rows as Unchanged before reading them back.
        ds.AcceptChanges()
        Dim groups As List(Of SyncGroup) = New SynchAdminConvertor().LoadDatasetIntoCollection(ds).SyncGroupList

        ' G1 and G2 from Filled plus the added G3; G4 gets no row.
        Assert.Equal(3, groups.Count)
        Assert.Equal("N", groups.Find(Function(g) g.ID = Me.ID("G3")).Status)
        Assert.Equal(30S, groups.Find(Function(g) g.ID = Me.ID("G3")).GroupID)
        ' Still only LA, LB and LC, so L4 was not written, because its group had no row.
        Assert.Equal(3, ds.Laptop.Rows.Count)
    End Sub

End Class
