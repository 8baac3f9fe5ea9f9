''' <summary>
''' Exercises ListManagementConvertor over a three-level tree: code types own codes, and codes own
''' foreign-language texts, linked by their parent ID columns. The first test loads the tree that
''' Filled builds, then edits, adds and deletes at each level. It checks row states, null handling
''' and timestamps after write-back. The second test shows that a changed type with no matching row
''' is skipped, its new child code with it, so the dataset ends with no changes.
''' </summary>
Public Class ListManagementConvertorTests

    Private Shared ReadOnly Day As New Date(2020, 1, 1)
    Private Shared ReadOnly Stf As Guid = Guid.NewGuid()

    ''' <summary>
    ''' Type A (null LongDc and CanEditCd) holds code A1 (null DisplaySeqNr, texts A1T1, A1T2) and
    ''' code A2 (text A2T); type B holds B1 with text B1T.
    ''' </summary>
    Private Shared Function Filled(ByVal ids As Dictionary(Of String, Guid)) As ListManagementDataset
        ' Filled writes into the caller's dictionary so that the tests can find rows again by
        ' these short keys.
        For Each n As String In New String() {"A", "B", "A1", "A2", "B1", "A1T1", "A1T2", "A2T", "B1T"}
            ids(n) = Guid.NewGuid()
        Next
        Dim ds As New ListManagementDataset()
        For Each n As String In New String() {"A", "B"}
            ds.CodeType.Rows.Add(ids(n), "Short" & n, DBNull.Value, DBNull.Value, Stf, Day)
        Next
        For Each n As String In New String() {"A1", "A2", "B1"}
            ' Each code's parent type key is its first letter (A1 and A2 under A, B1 under B);
            ' only A1 gets a null DisplaySeqNr, the others 2.
            ds.Code.Rows.Add(ids(n), ids(n.Substring(0, 1)), n, If(n = "A1", DBNull.Value, CObj(2S)), True, "Long" & n, "A", Stf, Day, Stf, Day)
        Next
        For Each n As String In New String() {"A1T1", "A1T2", "A2T", "B1T"}
            ' Each text's parent code key is its first two characters, so A1T1 and A1T2 belong to
            ' A1, A2T to A2 and B1T to B1.
            ds.CodeForeignLanguage.Rows.Add(ids(n), ids(n.Substring(0, 2)), "SP", "Text" & n, Stf, Day, Stf, Day)
        Next
        ' Accepting here makes every seeded row Unchanged, so later row states reflect only the
        ' write-back.
        ds.AcceptChanges()
        Return ds
    End Function

    <Fact>
    Public Sub LoadsThreeLevelsAndWritesBackNewChangedAndDeletedAtEach()
        Dim ids As New Dictionary(Of String, Guid)
        Dim ds As ListManagementDataset = Filled(ids)
        Dim convertor As New ListManagementConvertor()

        Dim entity As ListManagementDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.CodeTypeList.Count)
        Dim a As CodeType = entity.CodeTypeList.Find(Function(t) t.ID = ids("A"))
        Assert.Null(a.LongDc)
        ' A null CanEditCd loads as an empty string, while a null LongDc on the same row stays
        ' Nothing.
        Assert.Equal(String.Empty, a.CanEditCd)
        Assert.Equal(2, a.CodeList.Count)
        Dim a1 As Code = a.CodeList.Find(Function(x) x.ID = ids("A1"))
        Assert.Null(a1.DisplaySeqNr)
        Assert.Equal(2S, a.CodeList.Find(Function(x) x.ID = ids("A2")).DisplaySeqNr)
        Assert.Equal("LongA1", a1.LongDc)
        Assert.Equal(2, a1.CodeForeignLanguageList.Count)
        Dim a1t1 As CodeForeignLanguage = a1.CodeForeignLanguageList.Find(Function(t) t.ID = ids("A1T1"))
        Assert.Equal("TextA1T1", a1t1.LongDC)
        Assert.Equal(Day, a1t1.Insertdt)

        ' The rows expected to end Deleted: type B with code B1 and text B1T, code A2 with text
        ' A2T, and text A1T2. B1, B1T and A2T reach that state only through their deleted parents.
        Dim gone As New List(Of DataRow) From {ds.CodeType.FindByID(ids("B")), ds.Code.FindByID(ids("B1")), ds.CodeForeignLanguage.FindByID(ids("B1T")), _
            ds.Code.FindByID(ids("A2")), ds.CodeForeignLanguage.FindByID(ids("A2T")), ds.CodeForeignLanguage.FindByID(ids("A1T2"))}
        a.isChanged = True
        a.ShortDc = "Renamed"
        a1.isChanged = True
        a1.DisplaySeqNr = 4S
        a1t1.isChanged = True
        a1t1.LongDC = "Otra"
        a1.CodeForeignLanguageDeletedList.Add(a1.CodeForeignLanguageList.Find(Function(t) t.ID = ids("A1T2")))
        Dim newText As New CodeForeignLanguage With {.ID = Guid.NewGuid(), .Code_ID = a1.ID, .OutputLanguageCd = "FR", .LongDC = "Neu", .isNew = True}
        a1.CodeForeignLanguageList.Add(newText)
        a.CodeDeletedList.Add(a.CodeList.Find(Function(x) x.ID = ids("A2")))
        ' A wholly new branch of type c, code c1 and text c1t, each flagged isNew and tied to its
        ' parent by ID.
        Dim c As New CodeType With {.ID = Guid.NewGuid(), .ShortDc = "C", .LongDc = "Long C", .isNew = True}
        Dim c1 As New Code With {.ID = Guid.NewGuid(), .CT_ID = c.ID, .AssignedCd = "C1", .LongDc = "L", .Status = "A", .isNew = True}
        Dim c1t As New CodeForeignLanguage With {.ID = Guid.NewGuid(), .Code_ID = c1.ID, .OutputLanguageCd = "SP", .LongDC = "T", .isNew = True}
        c1.CodeForeignLanguageList.Add(c1t)
        c.CodeList.Add(c1)
        entity.CodeTypeList.Add(c)
        entity.CodeTypeDeletedList.Add(entity.CodeTypeList.Find(Function(t) t.ID = ids("B")))
        Dim before As Date = Date.UtcNow
        convertor.LoadCollectionIntoDataset(ds, entity)

        Dim aRow As ListManagementDataset.CodeTypeRow = ds.CodeType.FindByID(ids("A"))
        Assert.Equal(DataRowState.Modified, aRow.RowState)
        Assert.Equal("Renamed", aRow.ShortDc)
        ' a.CanEditCd still holds the empty string it was loaded with, yet the column goes back to
        ' null, so load and write-back undo each other.
        Assert.True(aRow.IsLongDcNull() AndAlso aRow.IsCanEditCdNull())
        Assert.Equal(Day, aRow.InsertDt)
        Dim a1Row As ListManagementDataset.CodeRow = ds.Code.FindByID(ids("A1"))
        Assert.Equal(DataRowState.Modified, a1Row.RowState)
        Assert.Equal(4S, a1Row.DisplaySeqNr)
        ' ModifyDt of an updated code is stamped during write-back, not copied from the entity.
        Assert.True(a1Row.ModifyDt >= before)
        Assert.Equal("Otra", ds.CodeForeignLanguage.FindByID(ids("A1T1")).LongDC)
        Assert.Equal(DataRowState.Modified, ds.CodeForeignLanguage.FindByID(ids("A1T1")).RowState)
        Assert.Equal(DataRowState.Added, ds.CodeForeignLanguage.FindByID(newText.ID).RowState)
        Dim cRow As ListManagementDataset.CodeTypeRow = ds.CodeType.FindByID(c.ID)
        Assert.Equal(DataRowState.Added, cRow.RowState)
        Assert.True(cRow.InsertDt >= before)
        Assert.Equal(c1.ID, cRow.GetCodeRows().Single().ID)
        Assert.Equal(c1t.ID, cRow.GetCodeRows().Single().GetCodeForeignLanguageRows().Single().ID)
        ' c1 never set DisplaySeqNr, so the empty nullable goes in as a database null.
        Assert.True(cRow.GetCodeRows().Single().IsDisplaySeqNrNull())
        Assert.All(gone, Sub(r) Assert.Equal(DataRowState.Deleted, r.RowState))
        ' Four seeded texts, three of them Deleted but still counted until AcceptChanges, plus
        ' newText and c1t, make six.
        Assert.Equal(6, ds.CodeForeignLanguage.Rows.Count)
    End Sub

    <Fact>
    Public Sub SkipsChangedTypeWithoutRowTogetherWithItsCodes()
        Dim ids As New Dictionary(Of String, Guid)
        Dim ds As ListManagementDataset = Filled(ids)
        ' Changed, but no CodeType row has this ID, so nothing is updated, and its isNew child
        ' code is not added either.
        Dim lost As New CodeType With {.ID = Guid.NewGuid(), .ShortDc = "Lost", .isChanged = True}
        lost.CodeList.Add(New Code With {.ID = Guid.NewGuid(), .CT_ID = lost.ID, .AssignedCd = "X", .LongDc = "X", .Status = "A", .isNew = True})
        Dim entity As New ListManagementDatasetEntity()
        entity.CodeTypeList.Add(lost)

        Call New ListManagementConvertor().LoadCollectionIntoDataset(ds, entity)

        ' GetChanges returns Nothing when no row was added, modified or deleted.
        Assert.Null(ds.GetChanges())
    End Sub

End Class
