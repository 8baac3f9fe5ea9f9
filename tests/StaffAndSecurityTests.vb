''' <summary>
''' Covers four convertors over staff and security data. SecurityConvertor handles roles with their
''' users and unit permissions, plus units. LoginConvertor handles clinics, their roles and each
''' role's permissions. UserConvertor handles staff people with clinics, clinic staff and roles,
''' counselors and details, plus available roles. StaffPersonSearchResultConvertor handles flat
''' results. Helpers seed each dataset, and States turns a table's row states into one string, so a
''' single assertion checks a whole table, Deleted rows included. The write-back tests show that
''' flagged items without rows are skipped together with their children, and that deleting a parent
''' leaves its written child rows Deleted.
''' </summary>
Public Class StaffAndSecurityTests

    Private Shared ReadOnly Day As New Date(2020, 1, 1)
    Private Shared ReadOnly Stamp As New DateTimeOffset(Day)

    ''' <summary>
    ''' The first letter of each row's state, in row order (Deleted rows stay until AcceptChanges).
    ''' </summary>
    Private Shared Function States(ByVal table As DataTable) As String
        ' Each RowState name starts with a different letter, so one character is enough; for
        ' example, MDA reads as modified, deleted, added, in table order.
        Return String.Concat(table.Rows.Cast(Of DataRow)().Select(Function(r) r.RowState.ToString()(0)))
    End Function

#Region " SecurityConvertor "

    ''' <summary>
    ''' Sets only key, role, StateNewIn and the staff and date columns, so Unit_ID and the other
    ''' flags are left unassigned.
    ''' </summary>
    Private Shared Sub AddPermission(ByVal ds As SecurityDataset, ByVal id As Guid, ByVal roleID As Guid)
        Dim row As SecurityDataset.SecurityUnitPermissionRow = ds.SecurityUnitPermission.NewRow()
        row.ID = id
        row.Role_ID = roleID
        row.StateNewIn = True
        row.InsertStfpID = Guid.Empty
        row.InsertDt = Day
        row.ModifyStfpID = Guid.Empty
        row.ModifyDt = Day
        ds.SecurityUnitPermission.AddSecurityUnitPermissionRow(row)
    End Sub

    ''' <summary>
    ''' Role r1 holds permissions kept and gone and user ann; role r2 holds permission other and user bob.
    ''' </summary>
    Private Shared Function SecurityFilled(ByVal r1 As Guid, ByVal r2 As Guid, ByVal kept As Guid, ByVal gone As Guid, ByVal other As Guid) As SecurityDataset
        Dim ds As New SecurityDataset()
        ds.SecurityRole.Rows.Add(r1, "Clerk", "A", Guid.Empty, Day, Guid.Empty, Day)
        ds.SecurityRole.Rows.Add(r2, "Admin", "A", Guid.Empty, Day, Guid.Empty, Day)
        ' The first user leaves middle initial, suffix and job title null; the second sets all
        ' three.
        ds.SecurityUser.Rows.Add(Guid.NewGuid(), r1, "Ann", Nothing, "Lee", Nothing, Nothing, "ann")
        ds.SecurityUser.Rows.Add(Guid.NewGuid(), r2, "Bob", "B", "Ray", "Jr", "MGR", "bob")
        AddPermission(ds, kept, r1)
        AddPermission(ds, gone, r1)
        AddPermission(ds, other, r2)
        ' The unit's null columns include StateIn and ParameterName; DisplaySeqNr is a byte.
        ds.SecurityUnit.Rows.Add(Guid.NewGuid(), "Intake", "SA", True, False, True, Nothing, True, Nothing, CByte(3), Nothing, "v", Guid.Empty, Day)
        ds.AcceptChanges()
        Return ds
    End Function

    <Fact>
    Public Sub SecurityLoadsRolesWithOwnChildrenAndWritesBackRolesAndPermissions()
        Dim r1 As Guid = Guid.NewGuid(), r2 As Guid = Guid.NewGuid(), kept As Guid = Guid.NewGuid(), gone As Guid = Guid.NewGuid()
        Dim ds As SecurityDataset = SecurityFilled(r1, r2, kept, gone, Guid.NewGuid())
        Dim convertor As New SecurityConvertor()

        Dim entity As SecurityDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.SecurityRoleList.Count)
        Dim role1 As SecurityRole = entity.SecurityRoleList.Find(Function(r) r.ID = r1)
        ' Users load under the role whose ID matches their role column, one user per role here.
        Dim ann As SecurityUser = role1.SecurityUserList.Single()
        Assert.Equal("ann", ann.UserID)
        Assert.Null(ann.MiddleInitial)
        ' A null JobTitleCd loads as an empty string, while a null MiddleInitial stays Nothing.
        Assert.Equal(String.Empty, ann.JobTitleCd)
        Assert.Equal("MGR", entity.SecurityRoleList.Find(Function(r) r.ID = r2).SecurityUserList.Single().JobTitleCd)
        Assert.Equal(2, role1.SecurityUnitPermissionList.Count)
        Dim perm As SecurityUnitPermission = role1.SecurityUnitPermissionList.Find(Function(p) p.ID = kept)
        ' Unit_ID, which AddPermission never set, loads as a nullable holding Guid.Empty. In the
        ' other direction, Guid.Empty is written as null (see addedPermRow).
        Assert.Equal(Guid.Empty, perm.Unit_ID.Value)
        Assert.Equal(r1, perm.Role_ID.Value)
        Assert.True(perm.StateNewIn.Value)
        Assert.Null(perm.ClinicExecuteIn)
        Dim unit As SecurityUnit = entity.SecurityUnitList.Single()
        Assert.Null(unit.StateIn)
        Assert.True(unit.LAIn.Value)
        Assert.Null(unit.ParameterName)
        Assert.Equal("v", unit.ParameterValue)
        Assert.Equal(CByte(3), unit.DisplaySeqNr)

        role1.isChanged = True
        role1.Name = "Renamed"
        perm.isChanged = True
        ' Setting the nullable flag to Nothing is written back as a database null.
        perm.StateNewIn = Nothing
        role1.SecurityUnitPermissionDeletedList.Add(role1.SecurityUnitPermissionList.Find(Function(p) p.ID = gone))
        Dim added As New SecurityRole With {.ID = Guid.NewGuid(), .Name = "New", .Status = "A", .isNew = True}
        Dim addedPerm As New SecurityUnitPermission With {.ID = Guid.NewGuid(), .Role_ID = added.ID, .Unit_ID = Guid.Empty, .LAViewIn = False, .isNew = True}
        added.SecurityUnitPermissionList.Add(addedPerm)
        entity.SecurityRoleList.Add(added)
        ' Deleting r2 also deletes its permission rows but, per the States check below, not its
        ' user row.
        entity.SecurityRoleDeletedList.Add(entity.SecurityRoleList.Find(Function(r) r.ID = r2))
        Dim before As Date = Date.UtcNow
        convertor.LoadCollectionIntoDataset(ds, entity)

        ' Roles in table order: r1 modified, r2 deleted, new role added. Permissions: kept
        ' modified, gone and r2's permission deleted, new one added.
        Assert.Equal("MDA", States(ds.SecurityRole))
        Assert.Equal("MDDA", States(ds.SecurityUnitPermission))
        ' User rows are not written back, so even the user of the deleted role r2 stays Unchanged.
        Assert.Equal("UU", States(ds.SecurityUser))
        Dim row1 As SecurityDataset.SecurityRoleRow = ds.SecurityRole.FindByID(r1)
        Assert.Equal("Renamed", row1.Name)
        Assert.Equal(Day, row1.InsertDt)
        Assert.True(row1.ModifyDt >= before)
        Dim permRow As SecurityDataset.SecurityUnitPermissionRow = ds.SecurityUnitPermission.FindByID(kept)
        Assert.True(permRow.IsStateNewInNull())
        Assert.True(permRow.ModifyDt >= before)
        Dim addedRow As SecurityDataset.SecurityRoleRow = ds.SecurityRole.FindByID(added.ID)
        Assert.True(addedRow.InsertDt >= before AndAlso addedRow.ModifyDt >= before)
        Dim addedPermRow As SecurityDataset.SecurityUnitPermissionRow = ds.SecurityUnitPermission.FindByID(addedPerm.ID)
        ' Guid.Empty for Unit_ID is stored as null, LAViewIn False as False, and the unset LANewIn
        ' as null.
        Assert.True(addedPermRow.IsUnit_IDNull())
        Assert.Equal(added.ID, addedPermRow.Role_ID)
        Assert.False(addedPermRow.LAViewIn)
        Assert.True(addedPermRow.IsLANewInNull())
        Assert.True(addedPermRow.InsertDt >= before)
    End Sub

    <Fact>
    Public Sub SecuritySkipsRolesWithoutRowsAndSavesPermissionsOfUnchangedRole()
        Dim r1 As Guid = Guid.NewGuid(), kept As Guid = Guid.NewGuid()
        Dim ds As SecurityDataset = SecurityFilled(r1, Guid.NewGuid(), kept, Guid.NewGuid(), Guid.NewGuid())
        Dim entity As New SecurityDatasetEntity()
        ' Changed, but no role row has this ID, so both it and its isNew permission are skipped.
        Dim lost As New SecurityRole With {.ID = Guid.NewGuid(), .Name = "Lost", .isChanged = True}
        lost.SecurityUnitPermissionList.Add(New SecurityUnitPermission With {.ID = Guid.NewGuid(), .Role_ID = lost.ID, .isNew = True})
        ' quiet has r1's ID but no flags, so its own row is left alone while its changed
        ' permission is still written.
        Dim quiet As New SecurityRole With {.ID = r1}
        quiet.SecurityUnitPermissionList.Add(New SecurityUnitPermission With {.ID = kept, .Role_ID = r1, .StateViewIn = True, .isChanged = True})
        entity.SecurityRoleList.AddRange({lost, quiet})
        ' A deleted role whose ID has no row is passed over without changing anything.
        entity.SecurityRoleDeletedList.Add(New SecurityRole With {.ID = Guid.NewGuid()})

        Call New SecurityConvertor().LoadCollectionIntoDataset(ds, entity)

        Assert.Equal("UU", States(ds.SecurityRole))
        ' Only the kept permission changes, and the lost role's new permission is not added.
        Assert.Equal("MUU", States(ds.SecurityUnitPermission))
        Assert.True(ds.SecurityUnitPermission.FindByID(kept).StateViewIn)
    End Sub

#End Region

#Region " LoginConvertor "

    <Fact>
    Public Sub LoginLoadsClinicsWithTheirRolesAndEachRolesPermissions()
        Dim ds As New LoginDataset()
        Dim north As Guid = Guid.NewGuid(), south As Guid = Guid.NewGuid(), clerk As Guid = Guid.NewGuid(), admin As Guid = Guid.NewGuid(), unit As Guid = Guid.NewGuid()
        ' North has a null Status, south has "A"; both clinics have local agency 3.
        ds.StaffClinics.Rows.Add(north, Guid.NewGuid(), 12, CShort(3), "North", Guid.Empty, Nothing, Guid.NewGuid(), "Agency")
        ds.StaffClinics.Rows.Add(south, Guid.NewGuid(), 13, CShort(3), "South", Guid.Empty, "A", Guid.NewGuid(), "Agency")
        ds.StaffRoles.Rows.Add(north, Guid.NewGuid(), clerk, "Clerk")
        ds.StaffRoles.Rows.Add(south, Guid.NewGuid(), clerk, "Clerk")
        ds.StaffRoles.Rows.Add(south, Guid.NewGuid(), admin, "Admin")
        ' Permissions tie to roles only through Role_ID; the clerk permission has a null Unit_ID
        ' and several null flag columns.
        ds.StaffRoleUnitPermissions.Rows.Add(Guid.NewGuid(), Nothing, clerk, "Intake", "SA", True, False, True, Nothing, False)
        ds.StaffRoleUnitPermissions.Rows.Add(Guid.NewGuid(), unit, admin, "Setup", "SA", False, True, False, True, Nothing, Nothing, True)
        ds.AcceptChanges()
        Dim convertor As New LoginConvertor()

        Dim entity As LoginDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.StaffClinicsList.Count)
        Dim northClinic As StaffClinics = entity.StaffClinicsList.Find(Function(c) c.ID = north)
        Assert.Null(northClinic.Status)
        Assert.Equal(CShort(3), northClinic.FFLocalAgencyID)
        ' North's only role is clerk, and it gets the clerk permission; south's clerk gets the
        ' same permission, so every role entry with that Role_ID receives it.
        Dim clerkPerm As StaffRoleUnitPermissions = northClinic.StaffRolesList.Single().StaffRoleUnitPermissionsList.Single()
        ' A null Unit_ID loads as a nullable holding Guid.Empty, not as Nothing.
        Assert.Equal(Guid.Empty, clerkPerm.Unit_ID.Value)
        Assert.Equal(clerk, clerkPerm.Role_ID.Value)
        Assert.True(clerkPerm.TaskIn)
        Assert.Null(clerkPerm.StateIn)
        Assert.False(clerkPerm.LAIn.Value)
        Assert.Null(clerkPerm.StateNewIn)
        Dim southRoles As List(Of StaffRoles) = entity.StaffClinicsList.Find(Function(c) c.ID = south).StaffRolesList
        Assert.Equal(2, southRoles.Count)
        Assert.Equal("Intake", southRoles.Find(Function(r) r.Role_ID = clerk).StaffRoleUnitPermissionsList.Single().Name)
        Dim adminPerm As StaffRoleUnitPermissions = southRoles.Find(Function(r) r.Role_ID = admin).StaffRoleUnitPermissionsList.Single()
        Assert.Equal(unit, adminPerm.Unit_ID.Value)
        Assert.True(adminPerm.StateIn.Value)
        Assert.True(adminPerm.StateNewIn.Value)

        ' Nothing in the loaded entity is flagged, so write-back leaves no changes.
        convertor.LoadCollectionIntoDataset(ds, entity)
        Assert.False(ds.HasChanges())
    End Sub

#End Region

#Region " UserConvertor "

    ''' <summary>
    ''' A person with one UserClinics row and, twice, a ClinicStaff with one role and a BFPC with
    ''' one detail; every optional column null.
    ''' </summary>
    Private Shared Sub AddPerson(ByVal ds As UserDataset, ByVal id As Guid)
        ' Only user ID, names, password, the two password dates, a count, status, staff and date
        ' columns and a byte are set; the other columns are Nothing.
        ds.StaffPerson.Rows.Add(id, "fay", "Fay", Nothing, "Lu", Nothing, Nothing, Nothing, Nothing, "pw", Stamp, False, Stamp, CShort(2), _
            Nothing, Nothing, Nothing, Nothing, Nothing, "A", Guid.Empty, Day, Guid.Empty, Day, CByte(1), Nothing, Nothing)
        ds.UserClinics.Rows.Add(Guid.NewGuid(), Guid.NewGuid(), 5, CShort(1), "North", Stamp, Nothing, id)
        ' Each pass adds one clinic-staff entry with one role and one counselor with one detail,
        ' so each person ends with two of each.
        For i As Integer = 1 To 2
            Dim staff As Guid = Guid.NewGuid(), counselor As Guid = Guid.NewGuid()
            ds.ClinicStaff.Rows.Add(staff, Guid.NewGuid(), id, Guid.Empty, Day)
            ds.ClinicStaffRole.Rows.Add(Guid.NewGuid(), staff, Guid.NewGuid(), "A", Guid.Empty, Day, Guid.Empty, Day)
            ' Apart from the required staff and date columns, the counselor sets only the date and
            ' the zip code.
            ds.BFPC.Rows.Add(counselor, id, Stamp, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "12345", Nothing, Guid.Empty, Day, Guid.Empty, Day)
            ds.BFPCDetail.Rows.Add(Guid.NewGuid(), counselor, Nothing, Nothing, Guid.Empty, Day, Guid.Empty, Day)
        Next
    End Sub

    Private Shared Function UserFilled(ByVal keptID As Guid, ByVal goneID As Guid) As UserDataset
        Dim ds As New UserDataset()
        ' Two people seeded the same way, one to keep and one to delete.
        AddPerson(ds, keptID)
        AddPerson(ds, goneID)
        Dim role As Guid = Guid.NewGuid()
        ds.AvailableRole.Rows.Add(role, "Clerk")
        ds.AvailableRoleUnit.Rows.Add(role, Guid.NewGuid(), "SA")
        ds.AcceptChanges()
        Return ds
    End Function

    <Fact>
    Public Sub UserLoadsStaffTreesAndWritesBackEveryLevel()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid()
        Dim ds As UserDataset = UserFilled(keptID, goneID)
        Dim convertor As New UserConvertor()

        Dim entity As UserDatasetEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.StaffPersonList.Count)
        Dim kept As StaffPerson = entity.StaffPersonList.Find(Function(p) p.ID = keptID)
        Assert.Null(kept.MiddleInitial)
        Assert.Equal(String.Empty, kept.JobTitleCd)
        Assert.Null(kept.LastPWChgDt)
        ' UpdateStfpId loads as a nullable holding Guid.Empty, and the same value is written back
        ' as null (checked on keptRow).
        Assert.Equal(Guid.Empty, kept.UpdateStfpId.Value)
        Assert.Equal(Stamp, kept.PWExpirationDt)
        Assert.Null(kept.UserClinicsList.Single().StatusEndDt)
        Assert.Equal(2, kept.ClinicStaffList.Count)
        Assert.Equal("A", kept.ClinicStaffList(1).ClinicStaffRoleList.Single().Status)
        Assert.Equal(2, kept.BFPCList.Count)
        Dim counselor As BFPC = kept.BFPCList(0)
        Assert.Equal(String.Empty, counselor.LanguageCd)
        Assert.Null(counselor.City)
        Assert.Null(counselor.BFPCDetailList.Single().EffectiveDt)
        Assert.Equal("SA", entity.AvailableRoleList.Single().AvailableRoleUnitList.Single().BusinessServiceCd)

        kept.isChanged = True
        kept.FirstName = "Kay"
        Dim staff As ClinicStaff = kept.ClinicStaffList(0)
        staff.isChanged = True
        staff.ClinicStaffRoleList(0).isChanged = True
        staff.ClinicStaffRoleList(0).Status = "I"
        staff.ClinicStaffRoleList.Add(New ClinicStaffRole With {.ID = Guid.NewGuid(), .ClnStfp_ID = staff.ID, .Status = "A", .isNew = True})
        ' Child deletions go into the kept person's own deleted lists, and the items also stay in
        ' the live lists.
        kept.ClinicStaffDeletedList.Add(kept.ClinicStaffList(1))
        counselor.isChanged = True
        counselor.City = "Town"
        counselor.BFPCDetailList(0).isChanged = True
        counselor.BFPCDetailList(0).EffectiveDt = Stamp
        counselor.BFPCDetailList.Add(New BFPCDetail With {.ID = Guid.NewGuid(), .BFPeerCounselor_ID = counselor.ID, .isNew = True})
        kept.BFPCDeletedList.Add(kept.BFPCList(1))
        Dim added As New StaffPerson With {.ID = Guid.NewGuid(), .UserID = "new", .Status = "A", .EmailAddress = "a@b.c", .UpdateStfpId = keptID, .LastPWChgDt = Stamp, .isNew = True}
        Dim addedStaff As New ClinicStaff With {.ID = Guid.NewGuid(), .StfP_ID = added.ID, .isNew = True}
        addedStaff.ClinicStaffRoleList.Add(New ClinicStaffRole With {.ID = Guid.NewGuid(), .ClnStfp_ID = addedStaff.ID, .isNew = True})
        added.ClinicStaffList.Add(addedStaff)
        Dim addedCounselor As New BFPC With {.ID = Guid.NewGuid(), .Stfp_ID = added.ID, .ZipCode = "1", .isNew = True}
        addedCounselor.BFPCDetailList.Add(New BFPCDetail With {.ID = Guid.NewGuid(), .BFPeerCounselor_ID = addedCounselor.ID, .isNew = True})
        added.BFPCList.Add(addedCounselor)
        entity.StaffPersonList.Add(added)
        ' Deleting the gone person is expected to delete its clinic-staff, role, counselor and
        ' detail rows as well.
        entity.StaffPersonDeletedList.Add(entity.StaffPersonList.Find(Function(p) p.ID = goneID))
        Dim before As Date = Date.UtcNow
        convertor.LoadCollectionIntoDataset(ds, entity)

        ' Row order per table: kept person's first child modified and second deleted, the gone
        ' person's two deleted through it, then added rows. The role and detail tables have one
        ' extra Added row for the child added under a kept parent.
        Assert.Equal("MDA", States(ds.StaffPerson))
        Assert.Equal("MDDDA", States(ds.ClinicStaff))
        Assert.Equal("MDDDAA", States(ds.ClinicStaffRole))
        Assert.Equal("MDDDA", States(ds.BFPC))
        Assert.Equal("MDDDAA", States(ds.BFPCDetail))
        ' UserClinics rows, even the gone person's, stay Unchanged, because that table is not
        ' written.
        Assert.Equal("UU", States(ds.UserClinics))
        Dim keptRow As UserDataset.StaffPersonRow = ds.StaffPerson.FindByID(keptID)
        Assert.Equal("Kay", keptRow.FirstName)
        ' An empty JobTitleCd, a Guid.Empty UpdateStfpId and a Nothing LastPWChgDt all go back as
        ' nulls.
        Assert.True(keptRow.IsJobTitleCdNull() AndAlso keptRow.IsUpdateStfpIdNull() AndAlso keptRow.IsLastPWChgDtNull())
        Assert.Equal(Day, keptRow.InsertDt)
        Assert.True(keptRow.ModifyDt >= before)
        Assert.Equal("I", ds.ClinicStaffRole.FindByID(staff.ClinicStaffRoleList(0).ID).Status)
        Assert.Equal("Town", ds.BFPC.FindByID(counselor.ID).City)
        Assert.Equal(Stamp, ds.BFPCDetail.FindByID(counselor.BFPCDetailList(0).ID).EffectiveDt)
        Dim addedRow As UserDataset.StaffPersonRow = ds.StaffPerson.FindByID(added.ID)
        Assert.Equal("a@b.c", addedRow.EmailAddress)
        Assert.Equal(keptID, addedRow.UpdateStfpId)
        Assert.Equal(Stamp, addedRow.LastPWChgDt)
        Assert.True(addedRow.IsMiddleInitialNull())
        Assert.True(addedRow.InsertDt >= before AndAlso addedRow.ModifyDt >= before)
        Assert.True(ds.ClinicStaff.FindByID(addedStaff.ID).InsertDt >= before)
    End Sub

    <Fact>
    Public Sub UserSkipsChangedPersonWithoutRowAndUpdatesNewPersonWithExistingID()
        Dim keptID As Guid = Guid.NewGuid()
        Dim ds As UserDataset = UserFilled(keptID, Guid.NewGuid())
        Dim entity As New UserDatasetEntity()
        ' Changed, but with no StaffPerson row, so it and its isNew clinic-staff child are
        ' skipped.
        Dim lost As New StaffPerson With {.ID = Guid.NewGuid(), .UserID = "lost", .Status = "A", .isChanged = True}
        lost.ClinicStaffList.Add(New ClinicStaff With {.ID = Guid.NewGuid(), .StfP_ID = lost.ID, .isNew = True})
        entity.StaffPersonList.Add(lost)
        ' Flagged isNew, but keptID already has a row, so that row is updated in place and, as
        ' asserted below, its InsertDt is restamped.
        entity.StaffPersonList.Add(New StaffPerson With {.ID = keptID, .UserID = "again", .Status = "A", .isNew = True})
        entity.StaffPersonDeletedList.Add(New StaffPerson With {.ID = Guid.NewGuid()})
        Dim before As Date = Date.UtcNow

        Call New UserConvertor().LoadCollectionIntoDataset(ds, entity)

        ' The kept row is Modified and the other seeded person is Unchanged; the lost person and
        ' the unknown deletion add nothing.
        Assert.Equal("MU", States(ds.StaffPerson))
        ' Still only the four seeded clinic-staff rows, since the lost person's child was skipped.
        Assert.Equal(4, ds.ClinicStaff.Rows.Count)
        Assert.Equal("again", ds.StaffPerson.FindByID(keptID).UserID)
        Assert.True(ds.StaffPerson.FindByID(keptID).InsertDt >= before)
    End Sub

#End Region

#Region " StaffPersonSearchResultConvertor "

    <Fact>
    Public Sub SearchLoadsResultsInRowOrderWithNullsAsNothing()
        Dim ds As New UserSearchResultsDataset()
        Dim full As Guid = Guid.NewGuid(), bare As Guid = Guid.NewGuid()
        ds.StaffPersonSearchResult.Rows.Add(full, "fay", "Fay", "M", "Lu", "Jr", True, "A", "North, South")
        ' The second result leaves every text column but Status null.
        ds.StaffPersonSearchResult.Rows.Add(bare, Nothing, Nothing, Nothing, Nothing, Nothing, False, "I", Nothing)
        ds.AcceptChanges()

        Dim results As List(Of StaffPersonSearchResult) = New StaffPersonSearchResultConvertor().LoadDatasetIntoCollection(ds).StaffPersonSearchResultList

        ' Results come back in table row order.
        Assert.Equal({full, bare}, results.Select(Function(r) r.ID))
        Assert.Equal({"fay", "Fay", "M", "Lu", "Jr", "North, South"}, {results(0).UserId, results(0).FirstName, results(0).MiddleInitial, results(0).LastName, results(0).LastNameSuffix, results(0).LocalAgencies})
        Assert.True(results(0).LockedIn)
        ' Null text columns load as Nothing, not as empty strings.
        Assert.All({results(1).UserId, results(1).FirstName, results(1).MiddleInitial, results(1).LastName, results(1).LastNameSuffix, results(1).LocalAgencies}, Sub(v) Assert.Null(v))
        Assert.Equal("I", results(1).Status)
    End Sub

#End Region

End Class
