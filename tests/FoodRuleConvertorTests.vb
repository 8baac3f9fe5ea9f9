''' <summary>
''' Round-trips a food-rule dataset through FoodRuleConvertor. Rows of rules, rule products,
''' rule-to-profile links, participant profiles and product categories are loaded into an entity
''' whose rules own their product and link lists. Edits, additions and deletions on that entity are
''' then written back to the same dataset. The assertions pin how null columns map to Nothing or
''' Guid.Empty and back, and show that only flagged items touch rows. They also show that rows under
''' a deleted rule end up Deleted too, and that categories are read but never written.
''' </summary>
Public Class FoodRuleConvertorTests

    <Fact>
    Public Sub LoadsRulesProfilesAndCategoriesAndWritesBackRulesLinksAndProfiles()
        ' One staff ID fills both staff columns and one fixed date fills both timestamps, so an
        ' updated row's InsertDt can later be compared with the seeded date.
        Dim day As New Date(2020, 1, 1), stf As Guid = Guid.NewGuid(), mrx As Guid = Guid.NewGuid()
        Dim ids As New Dictionary(Of String, Guid)
        ' Each key stands for one row: R rules, P rule products, L rule-to-profile links, PP
        ' participant profiles, Cat the one category. The IDs are new on each run, so every lookup
        ' goes through this dictionary.
        For Each n As String In New String() {"R1", "R2", "P1", "P2", "P3", "L1", "L2", "L3", "PP1", "PP2", "Cat"}
            ids(n) = Guid.NewGuid()
        Next
        Dim ds As New FoodRulesDataset()
        For Each n As String In New String() {"R1", "R2"}
            ' Both rules carry the same three decimals; the second of them, 2, is what the loader
            ' must expose as Partial2ConstraintNr.
            ds.FoodRule.Rows.Add(ids(n), "Rule" & n, 3D, 2D, 1D, "A", stf, day, stf, day)
        Next
        ds.FoodRuleProd.Rows.Add(ids("P1"), ids("R1"), Guid.NewGuid(), 1.5D, stf, day)
        ds.FoodRuleProd.Rows.Add(ids("P2"), ids("R1"), Guid.NewGuid(), 1D, stf, day)
        ds.FoodRuleProd.Rows.Add(ids("P3"), ids("R2"), Guid.NewGuid(), 1D, stf, day)
        ds.FoodRulePartProfile.Rows.Add(ids("L1"), ids("R1"), ids("PP1"), "A", stf, day)
        ds.FoodRulePartProfile.Rows.Add(ids("L2"), ids("R2"), ids("PP1"), "A", stf, day)
        ds.FoodRulePartProfile.Rows.Add(ids("L3"), ids("R1"), ids("PP2"), "A", stf, day)
        ' PP1 has a null in the column that loads as MinAgeMoNr, with MRx_ID set. PP2 has the
        ' reverse: 0 for that age and a null MRx_ID.
        ds.ParticipantProfile.Rows.Add(ids("PP1"), "P", True, False, False, False, DBNull.Value, 12, True, mrx, "A", stf, day, stf, day)
        ds.ParticipantProfile.Rows.Add(ids("PP2"), "I", False, False, False, False, 0, 6, False, DBNull.Value, "A", stf, day, stf, day)
        ds.ProductCategory.Rows.Add(ids("Cat"), Guid.NewGuid(), "Milk", 2S, 1)
        ' AcceptChanges leaves every seeded row Unchanged, so the row states asserted after
        ' write-back come only from LoadCollectionIntoDataset.
        ds.AcceptChanges()
        Dim convertor As New FoodRuleConvertor()

        Dim entity As FoodRulesDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.FoodRuleList.Count)
        Dim r1 As FoodRule = entity.FoodRuleList.Find(Function(r) r.ID = ids("R1"))
        Assert.Equal(2D, r1.Partial2ConstraintNr)
        Assert.Equal(2, r1.FoodRuleProdList.Count)
        Assert.Equal(2, r1.FoodRulePartProfileList.Count)
        Assert.Equal(1.5D, r1.FoodRuleProdList.Find(Function(p) p.ID = ids("P1")).NutritionalEqNr)
        Dim pp1 As ParticipantProfile = entity.ParticipantProfileList.Find(Function(p) p.ID = ids("PP1"))
        Dim pp2 As ParticipantProfile = entity.ParticipantProfileList.Find(Function(p) p.ID = ids("PP2"))
        ' A null byte column loads as Nothing, while a null MRx_ID (PP2) loads as Guid.Empty
        ' rather than Nothing.
        Assert.Null(pp1.MinAgeMoNr)
        Assert.Equal(CByte(12), pp1.MaxAgeMoNr)
        Assert.Equal(mrx, pp1.MRx_ID)
        Assert.Equal(Guid.Empty, pp2.MRx_ID)
        Dim cat As ProductCategory = entity.ProductCategoryList.Single()
        Assert.Equal("Milk", cat.Name)
        Assert.Equal(2S, cat.SubCategoryNr)

        ' These rows are captured before write-back so their states can be checked by reference
        ' afterwards. They are R2 and its product P3, P2 and L1 removed from R1, L2 under R2, and
        ' profile PP2.
        Dim gone As New List(Of DataRow) From {ds.FoodRule.FindByID(ids("R2")), ds.FoodRuleProd.FindByID(ids("P2")), ds.FoodRuleProd.FindByID(ids("P3")), _
            ds.FoodRulePartProfile.FindByID(ids("L1")), ds.FoodRulePartProfile.FindByID(ids("L2")), ds.ParticipantProfile.FindByID(ids("PP2"))}
        ' Each edited item is flagged isChanged so that write-back treats it as an update of its
        ' existing row.
        r1.isChanged = True
        r1.Name = "Renamed"
        Dim p1 As FoodRuleProd = r1.FoodRuleProdList.Find(Function(p) p.ID = ids("P1"))
        p1.isChanged = True
        p1.NutritionalEqNr = 2.5D
        ' Child deletions go into the owning rule's deleted lists, not the entity's, and the items
        ' also stay in the live lists.
        r1.FoodRuleProdDeletedList.Add(r1.FoodRuleProdList.Find(Function(p) p.ID = ids("P2")))
        r1.FoodRulePartProfileDeletedList.Add(r1.FoodRulePartProfileList.Find(Function(l) l.ID = ids("L1")))
        ' A new profile, and a new rule whose link l4 points at both new parents by ID.
        Dim pp3 As New ParticipantProfile With {.ID = Guid.NewGuid(), .ParticipantTypeCd = "C", .Status = "A", .isNew = True}
        Dim r3 As New FoodRule With {.ID = Guid.NewGuid(), .Name = "New", .Status = "A", .isNew = True}
        Dim l4 As New FoodRulePartProfile With {.ID = Guid.NewGuid(), .FDR_ID = r3.ID, .PPro_ID = pp3.ID, .Status = "A", .isNew = True}
        r3.FoodRulePartProfileList.Add(l4)
        r3.FoodRuleProdList.Add(New FoodRuleProd With {.ID = Guid.NewGuid(), .FDR_ID = r3.ID, .Prod_ID = Guid.NewGuid(), .isNew = True})
        entity.FoodRuleList.Add(r3)
        ' R2 goes into the deleted list while it is still in FoodRuleList. Its children P3 and L2
        ' are put in no deleted list, yet their rows are expected to end Deleted.
        entity.FoodRuleDeletedList.Add(entity.FoodRuleList.Find(Function(r) r.ID = ids("R2")))
        pp1.isChanged = True
        ' Guid.Empty on MRx_ID is written back as a database null, the mirror of how the null
        ' loaded as Guid.Empty.
        pp1.MRx_ID = Guid.Empty
        pp1.MinAgeMoNr = 1
        entity.ParticipantProfileList.Add(pp3)
        ' PP2 is deleted while link L3 still refers to it; the assertion below shows that L3's row
        ' stays Unchanged.
        entity.ParticipantProfileDeletedList.Add(pp2)
        ' The category is flagged and renamed only to show that write-back leaves ProductCategory
        ' rows alone.
        cat.isChanged = True
        cat.Name = "Changed"
        ' Taken just before the call, so timestamps stamped during write-back must be no earlier
        ' than this.
        Dim before As Date = Date.UtcNow
        convertor.LoadCollectionIntoDataset(ds, entity)

        Assert.Equal("Renamed", ds.FoodRule.FindByID(ids("R1")).Name)
        Assert.Equal(DataRowState.Modified, ds.FoodRule.FindByID(ids("R1")).RowState)
        Assert.Equal(2.5D, ds.FoodRuleProd.FindByID(ids("P1")).NutritionalEqNr)
        Assert.Equal(DataRowState.Modified, ds.FoodRuleProd.FindByID(ids("P1")).RowState)
        Dim r3Row As FoodRulesDataset.FoodRuleRow = ds.FoodRule.FindByID(r3.ID)
        Assert.Equal(DataRowState.Added, r3Row.RowState)
        ' The new rule never had a ModifyDt set, so a value at or after before shows the convertor
        ' stamps it during write-back.
        Assert.True(r3Row.ModifyDt >= before)
        Assert.Single(r3Row.GetFoodRuleProdRows())
        Assert.Equal(pp3.ID, r3Row.GetFoodRulePartProfileRows().Single().PPro_ID)
        Assert.Equal(DataRowState.Added, ds.ParticipantProfile.FindByID(pp3.ID).RowState)
        Dim pp1Row As FoodRulesDataset.ParticipantProfileRow = ds.ParticipantProfile.FindByID(ids("PP1"))
        Assert.Equal(DataRowState.Modified, pp1Row.RowState)
        Assert.True(pp1Row.IsMRx_IDNull())
        Assert.Equal(CByte(1), pp1Row.MinAgeMoNr)
        ' The updated profile keeps its seeded InsertDt; only the edited columns and modification
        ' data change.
        Assert.Equal(day, pp1Row.InsertDt)
        Assert.All(gone, Sub(r) Assert.Equal(DataRowState.Deleted, r.RowState))
        ' The link to the deleted profile PP2 stays, and categories are never written.
        Assert.Equal(DataRowState.Unchanged, ds.FoodRulePartProfile.FindByID(ids("L3")).RowState)
        Assert.Equal("Milk", ds.ProductCategory.Rows(0)("Name"))
        Assert.Equal(DataRowState.Unchanged, ds.ProductCategory.Rows(0).RowState)
    End Sub

End Class
