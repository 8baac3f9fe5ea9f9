''' <summary>
''' The clinic and agency convertors through their typed DataSets.
''' </summary>
Public Class ClinicsAndAgenciesTests

    ''' <summary>
    ''' A fixed date is used for the audit columns, so tests can compare InsertDt exactly after a
    ''' write-back.
    ''' </summary>
    Private Shared ReadOnly Day As New Date(2020, 1, 1)
    ''' <summary>
    ''' A fixed offset of two hours, so the tests check that DateTimeOffset columns keep their value
    ''' through the convertors.
    ''' </summary>
    Private Shared ReadOnly Offset As New DateTimeOffset(2020, 1, 1, 0, 0, 0, TimeSpan.FromHours(2))

    ''' <summary>
    ''' Adds a row as a DataAdapter would: audit columns where the table has them, then the named
    ''' values. Names the table lacks are skipped, so one list serves Clinic and ClinicList.
    ''' </summary>
    Private Shared Function AddRow(ByVal table As DataTable, ByVal ParamArray namesAndValues() As Object) As DataRow
        Dim row As DataRow = table.NewRow()
        For Each col As DataColumn In table.Columns
            ' Every column whose name ends in StfpID gets a fresh Guid, and InsertDt and ModifyDt
            ' get Day; values in the pairs below can still overwrite them.
            If col.ColumnName.EndsWith("StfpID") Then row(col) = Guid.NewGuid()
            If col.ColumnName = "InsertDt" OrElse col.ColumnName = "ModifyDt" Then row(col) = Day
        Next
        ' Pairs are read as name then value, stepping by two; a list of odd length would read past
        ' its end at i + 1.
        For i As Integer = 0 To namesAndValues.Length - 1 Step 2
            If table.Columns.Contains(CStr(namesAndValues(i))) Then row(CStr(namesAndValues(i))) = namesAndValues(i + 1)
        Next
        ' The row is left Added; tests call AcceptChanges before converting so that write-back
        ' states can be checked.
        table.Rows.Add(row)
        Return row
    End Function

    Private Shared Function AddClinic(ByVal table As DataTable, ByVal id As Guid, ByVal agencyID As Guid) As DataRow
        ' Columns such as ADDaysNr, EmailAddress, StatusEndDt and ScalesUsedCd are left null,
        ' which the tests use to check how the convertors read and write database nulls.
        Return AddRow(table, "ID", id, "LA_ID", agencyID, "FFClinicID", 1, "FFLocalAgencyID", 2, "Name", "C", "LocalAgencyName", "A", _
            "AutoDialerIn", False, "ADMissedApptIn", False, "ADFutureApptIn", False, "AllowLogonIn", True, "SeparateSnapshotIn", False, _
            "StatusEffectiveDt", Offset)
    End Function

    ''' <summary>
    ''' The row states a write-back must leave: kept row Modified, added row Added, gone row Deleted.
    ''' </summary>
    Private Shared Sub AssertWrittenBack(ByVal kept As DataRow, ByVal added As DataRow, ByVal gone As DataRow)
        ' Modified and Deleted can only be reached from rows that were Unchanged, since deleting
        ' an Added row detaches it instead of leaving it Deleted; so each caller must accept
        ' changes first.
        Assert.Equal(DataRowState.Modified, kept.RowState)
        Assert.Equal(DataRowState.Added, added.RowState)
        Assert.Equal(DataRowState.Deleted, gone.RowState)
    End Sub

    <Fact>
    Public Sub ClinicConvertorLoadsClinicsWithFamilyClinicsAndWritesThemBack()
        Dim ds As New ClinicsDataset()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid()
        Dim addFamily = Function(clinicID As Guid) AddRow(ds.FamilyClinic, "ID", Guid.NewGuid(), "Cln_ID", clinicID, "BFam_ID", Guid.NewGuid(), "EffectiveDt", Offset)
        Dim keptRow As DataRow = AddClinic(ds.Clinic, keptID, Guid.NewGuid())
        keptRow("ADDaysNr") = 3
        Dim goneRow As DataRow = AddClinic(ds.Clinic, goneID, Guid.NewGuid())
        ' Two family clinics belong to the kept clinic and one to the clinic that will be deleted.
        Dim familyKeptRow As DataRow = addFamily(keptID), familyGoneRow As DataRow = addFamily(keptID), familyOfGoneRow As DataRow = addFamily(goneID)
        ds.AcceptChanges()
        Dim convertor As New ClinicConvertor()

        Dim entity As ClinicsDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.ClinicList.Count)
        Dim kept As Clinic = entity.ClinicList.Find(Function(c) c.ID = keptID)
        Assert.Equal(2, kept.FamilyClinicList.Count)
        ' ADDaysNr comes back as a Byte, 3 here; null EmailAddress and StatusEndDt come back as
        ' Nothing, while null ScalesUsedCd comes back as an empty string.
        Assert.Equal(CByte(3), kept.ADDaysNr)
        Assert.Null(kept.EmailAddress)
        Assert.Null(kept.StatusEndDt)
        Assert.Equal(String.Empty, kept.ScalesUsedCd)
        Assert.Equal(Offset, kept.StatusEffectiveDt)

        kept.isChanged = True
        kept.Name = "Renamed"
        ' Clearing ADDaysNr must reach the row as database null, checked below.
        kept.ADDaysNr = Nothing
        Dim familyKept As FamilyClinic = kept.FamilyClinicList.Find(Function(f) f.ID = familyKeptRow("ID"))
        familyKept.isChanged = True
        familyKept.EndDt = Offset
        ' The removed family clinic stays in FamilyClinicList too; the deleted list alone is
        ' expected to delete its row.
        kept.FamilyClinicDeletedList.Add(kept.FamilyClinicList.Find(Function(f) f.ID = familyGoneRow("ID")))
        Dim added As New Clinic With {.ID = Guid.NewGuid(), .Name = "New", .isNew = True, .StatusEffectiveDt = Offset}
        Dim addedFamily As New FamilyClinic With {.ID = Guid.NewGuid(), .Cln_ID = added.ID, .isNew = True}
        added.FamilyClinicList.Add(addedFamily)
        entity.ClinicList.Add(added)
        ' The deleted clinic's own family clinic is never listed for deletion, yet its row is
        ' expected to end up Deleted.
        entity.ClinicDeletedList.Add(entity.ClinicList.Find(Function(c) c.ID = goneID))
        convertor.LoadCollectionIntoDataset(ds, entity)

        AssertWrittenBack(keptRow, ds.Clinic.FindByID(added.ID), goneRow)
        AssertWrittenBack(familyKeptRow, ds.FamilyClinic.FindByID(addedFamily.ID), familyGoneRow)
        Assert.Equal(DataRowState.Deleted, familyOfGoneRow.RowState)
        Dim keptClinicRow As ClinicsDataset.ClinicRow = ds.Clinic.FindByID(keptID)
        Assert.Equal("Renamed", keptClinicRow.Name)
        Assert.True(keptClinicRow.IsADDaysNrNull())
        ' ScalesUsedCd read as an empty string is expected to be written back as null, not as an
        ' empty value.
        Assert.True(keptClinicRow.IsScalesUsedCdNull())
        ' The changed clinic keeps its InsertDt of Day rather than a new stamp.
        Assert.Equal(Day, keptClinicRow.InsertDt)
        Assert.Equal(Offset, ds.FamilyClinic.FindByID(familyKept.ID).EndDt)
    End Sub

    <Fact>
    Public Sub ClinicConvertorSkipsAChangedClinicWithoutRowAndItsFamilyClinics()
        Dim ds As New ClinicsDataset()
        ' A changed clinic with no matching row: neither it nor its new family clinic may be
        ' added.
        Dim lost As New Clinic With {.ID = Guid.NewGuid(), .Name = "Lost", .isChanged = True}
        lost.FamilyClinicList.Add(New FamilyClinic With {.ID = Guid.NewGuid(), .Cln_ID = lost.ID, .isNew = True})
        Dim entity As New ClinicsDatasetEntity()
        entity.ClinicList.Add(lost)

        Call New ClinicConvertor().LoadCollectionIntoDataset(ds, entity)

        Assert.Equal(0, ds.Clinic.Rows.Count)
        Assert.Equal(0, ds.FamilyClinic.Rows.Count)
    End Sub

    <Fact>
    Public Sub ClinicSearchConvertorLoadsResultsAndWritesThemBack()
        Dim ds As New ClinicSearchResultsDataset()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid()
        ' Only the kept result has StatusEndDt, so both the null and the filled case are read.
        Dim keptRow As DataRow = AddRow(ds.ClinicSearch, "ID", keptID, "FFClinicID", 1, "FFLocalAgencyID", 2, "Name", "K", "StatusEffectiveDt", Offset, "StatusEndDt", Offset)
        Dim goneRow As DataRow = AddRow(ds.ClinicSearch, "ID", goneID, "FFClinicID", 3, "FFLocalAgencyID", 2, "Name", "G", "StatusEffectiveDt", Offset)
        ds.AcceptChanges()
        Dim convertor As New ClinicSearchConvertor()

        Dim entity As ClinicSearchResultsDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.ClinicSearchList.Count)
        Dim kept As ClinicSearch = entity.ClinicSearchList.Find(Function(c) c.ID = keptID)
        Assert.Equal(1, kept.FFClinicID)
        Assert.Equal(Offset, kept.StatusEndDt)
        Assert.Null(entity.ClinicSearchList.Find(Function(c) c.ID = goneID).StatusEndDt)

        kept.isChanged = True
        ' Clearing StatusEndDt must leave the column null, checked below.
        kept.StatusEndDt = Nothing
        Dim added As New ClinicSearch With {.ID = Guid.NewGuid(), .Name = "N", .isNew = True, .StatusEndDt = Offset}
        entity.ClinicSearchList.Add(added)
        entity.ClinicSearchDeletedList.Add(entity.ClinicSearchList.Find(Function(c) c.ID = goneID))
        convertor.LoadCollectionIntoDataset(ds, entity)

        AssertWrittenBack(keptRow, ds.ClinicSearch.FindByID(added.ID), goneRow)
        Assert.True(ds.ClinicSearch.FindByID(keptID).IsStatusEndDtNull())
        Assert.Equal(Offset, ds.ClinicSearch.FindByID(added.ID).StatusEndDt)
    End Sub

    <Fact>
    Public Sub LocalAgencyConvertorLoadsAgenciesWithClinicListsAndWritesBackAgenciesOnly()
        Dim ds As New LocalAgencies()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid()
        Dim addAgency = Function(id As Guid) AddRow(ds.LocalAgency, "ID", id, "FFLocalAgencyID", 1, "Name", "A", "City", "X", "State", "ST", "ZipCode", "1", "CountyNm", "Y", "Status", "A")
        Dim keptRow As DataRow = addAgency(keptID), goneRow As DataRow = addAgency(goneID)
        Dim keptClinicRow As DataRow = AddClinic(ds.ClinicList, Guid.NewGuid(), keptID)
        Dim goneClinicRow As DataRow = AddClinic(ds.ClinicList, Guid.NewGuid(), goneID)
        ds.AcceptChanges()
        Dim convertor As New LocalAgencyConvertor()

        Dim entity As LocalAgenciesEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.LocalAgencyList.Count)
        Dim kept As LocalAgency = entity.LocalAgencyList.Find(Function(a) a.ID = keptID)
        Assert.Null(kept.ContactTitle)
        Assert.Equal("ST", kept.State)
        Dim clinic As ClinicList = Assert.Single(kept.ClinicListList)
        Assert.Equal(keptClinicRow("ID"), clinic.ID)
        Assert.Equal("A", clinic.LocalAgencyName)
        Assert.Equal(String.Empty, clinic.ScalesUsedCd)
        Assert.Null(clinic.FiIssuedNr)

        kept.isChanged = True
        kept.Name = "Renamed"
        clinic.isChanged = True
        ' The clinic under the agency is flagged and renamed, yet the write-back is expected to
        ' touch agency rows only.
        clinic.Name = "Ignored"
        Dim added As New LocalAgency With {.ID = Guid.NewGuid(), .Name = "N", .isNew = True, .BFPCIn = True}
        entity.LocalAgencyList.Add(added)
        entity.LocalAgencyDeletedList.Add(entity.LocalAgencyList.Find(Function(a) a.ID = goneID))
        convertor.LoadCollectionIntoDataset(ds, entity)

        AssertWrittenBack(keptRow, ds.LocalAgency.FindByID(added.ID), goneRow)
        Assert.Equal("Renamed", ds.LocalAgency.FindByID(keptID).Name)
        Assert.True(ds.LocalAgency.FindByID(added.ID).BFPCIn)
        Assert.Equal(DataRowState.Unchanged, keptClinicRow.RowState)
        ' The deleted agency's clinic row stays Unchanged, unlike the family clinic of a deleted
        ' clinic above.
        Assert.Equal(DataRowState.Unchanged, goneClinicRow.RowState)
    End Sub

    <Fact>
    Public Sub LocalAgencySearchResultsConvertorLoadsResultsAndWritesNothing()
        Dim ds As New LocalAgencySearchResultsDataset()
        Dim id As Guid = Guid.NewGuid()
        AddRow(ds.LocalAgencySearch, "ID", id, "FFLocalAgencyID", 7, "Name", "A", "Status", "I")
        ds.AcceptChanges()
        Dim convertor As New LocalAgencySearchResultsConvertor()

        Dim entity As LocalAgencySearchResultsDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Dim item As LocalAgencySearch = Assert.Single(entity.LocalAgencySearchList)
        Assert.Equal(id, item.ID)
        ' FFLocalAgencyID is read as a Short, hence 7S.
        Assert.Equal(7S, item.FFLocalAgencyID)
        Assert.Equal("A", item.Name)
        Assert.Equal("I", item.Status)
        item.isChanged = True
        entity.LocalAgencySearchDeletedList.Add(item)
        convertor.LoadCollectionIntoDataset(ds, entity)
        ' Although an item is flagged changed and listed for deletion, GetChanges returning
        ' Nothing shows the convertor wrote nothing to the dataset.
        Assert.Null(ds.GetChanges())
    End Sub

    <Fact>
    Public Sub PeerGroupReadOnlyConvertorLoadsPeerGroupsAndWritesThemBack()
        Dim ds As New PeerGroupReadOnlyDataset()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid()
        Dim keptRow As DataRow = AddRow(ds.PeerGroup, "ID", keptID, "PeerGroupNumber", 1, "Status", "A")
        Dim goneRow As DataRow = AddRow(ds.PeerGroup, "ID", goneID, "PeerGroupNumber", 2, "Status", "A")
        ds.AcceptChanges()
        Dim convertor As New PeerGroupReadOnlyConvertor()

        Dim entity As PeerGroupReadOnlyDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.PeerGroupList.Count)
        Dim kept As PeerGroup = entity.PeerGroupList.Find(Function(p) p.ID = keptID)
        Assert.Equal(CByte(1), kept.PeerGroupNumber)
        Assert.Equal(Day, kept.InsertDt)

        kept.isChanged = True
        kept.Status = "I"
        ' 200 still fits the Byte column, which holds up to 255.
        Dim added As New PeerGroup With {.ID = Guid.NewGuid(), .PeerGroupNumber = 200, .Status = "A", .isNew = True}
        entity.PeerGroupList.Add(added)
        entity.PeerGroupDeletedList.Add(entity.PeerGroupList.Find(Function(p) p.ID = goneID))
        ' The time is taken before the write-back, so a ModifyDt at or after it shows the changed
        ' row got a fresh UTC stamp while InsertDt stayed at Day.
        Dim before As Date = Date.UtcNow
        convertor.LoadCollectionIntoDataset(ds, entity)

        AssertWrittenBack(keptRow, ds.PeerGroup.FindByID(added.ID), goneRow)
        Assert.Equal("I", ds.PeerGroup.FindByID(keptID).Status)
        Assert.Equal(Day, ds.PeerGroup.FindByID(keptID).InsertDt)
        Assert.True(ds.PeerGroup.FindByID(keptID).ModifyDt >= before)
        Assert.Equal(CByte(200), ds.PeerGroup.FindByID(added.ID).PeerGroupNumber)
    End Sub

    <Fact>
    Public Sub ZipCodeLookUpConvertorLoadsCountiesWithZipCodesAndWritesZipCodesBack()
        Dim ds As New ZipCodeLookUpDataset()
        Dim countyA As Guid = Guid.NewGuid(), countyB As Guid = Guid.NewGuid(), cityID As Guid = Guid.NewGuid(), stateID As Guid = Guid.NewGuid()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid()
        AddRow(ds.County, "ID", countyA, "CountyName", "A", "County_Post_Num", 1)
        AddRow(ds.County, "ID", countyB, "CountyName", "B", "County_Post_Num", 2)
        AddRow(ds.City, "ID", cityID, "CityName", "Town")
        AddRow(ds.State, "ID", stateID, "StateName", "State", "StateAbbreviation", "ST")
        Dim addZip = Function(id As Guid, county As Guid) AddRow(ds.Zipcode, "ID", id, "ZIPCODE", 12345, "State_ID", stateID, "County_ID", county)
        Dim keptRow As DataRow = addZip(keptID, countyA)
        keptRow("City_ID") = cityID
        ' This zip code has no City_ID; it is expected to read back as Guid.Empty.
        Dim cityless As Guid = addZip(Guid.NewGuid(), countyA)("ID")
        Dim goneRow As DataRow = addZip(goneID, countyB)
        ds.AcceptChanges()
        Dim convertor As New ZipCodeLookUpConvertor()

        Dim entity As ZipCodeLookUpDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.CountyList.Count)
        Dim first As County = entity.CountyList.Find(Function(c) c.ID = countyA)
        Assert.Equal("A", first.CountyName)
        ' Zip codes are grouped under their county by County_ID, so county A holds two and county
        ' B one.
        Assert.Equal(2, first.ZipcodeList.Count)
        Dim kept As Zipcode = first.ZipcodeList.Find(Function(z) z.ID = keptID)
        Assert.Equal(cityID, kept.City_ID)
        Assert.Equal(12345, kept.ZIPCODE)
        Assert.Equal(Guid.Empty, first.ZipcodeList.Find(Function(z) z.ID = cityless).City_ID)
        Assert.Equal("Town", Assert.Single(entity.CityList).CityName)
        Assert.Equal("ST", Assert.Single(entity.StateList).StateAbbreviation)

        kept.isChanged = True
        ' Setting City_ID to Guid.Empty is expected to write database null, as is the added zip
        ' code that never sets City_ID.
        kept.City_ID = Guid.Empty
        Dim second As County = entity.CountyList.Find(Function(c) c.ID = countyB)
        Dim added As New Zipcode With {.ID = Guid.NewGuid(), .ZIPCODE = 54321, .State_ID = stateID, .County_ID = countyB, .isNew = True}
        second.ZipcodeList.Add(added)
        ' The delete goes through county B's own deleted list, since zip codes live under their
        ' county.
        second.ZipcodeDeletedList.Add(second.ZipcodeList.Find(Function(z) z.ID = goneID))
        convertor.LoadCollectionIntoDataset(ds, entity)

        AssertWrittenBack(keptRow, ds.Zipcode.FindByID(added.ID), goneRow)
        Assert.True(ds.Zipcode.FindByID(keptID).IsCity_IDNull())
        Assert.True(ds.Zipcode.FindByID(added.ID).IsCity_IDNull())
        Assert.Equal(54321, ds.Zipcode.FindByID(added.ID).ZIPCODE)
    End Sub

End Class
