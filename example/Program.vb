Imports System.Data.Entity.Core.EntityClient

''' <summary>
''' Uses the library as the service would: a SecurityDataset read into its container and written
''' back, then a message log saved to and read from WICEntities on the Effort in-memory database.
''' </summary>
Module Program

    ''' <summary>
    ''' Main builds a SecurityDataset with two roles, one user and two permissions on the clerk
    ''' role, converts it to objects and back, then saves one message log with one response through
    ''' WICEntities and reads it again with a second context.
    ''' </summary>
    Sub Main()
        Dim ds As New SecurityDataset()
        Dim clerkID As Guid = Guid.NewGuid()
        ' The clerk's ID is kept so that the user's and permissions' Role_ID can point at this
        ' role, and so the role can be found again among the converted objects.
        AddRole(ds, clerkID, "Clerk")
        AddRole(ds, Guid.NewGuid(), "Auditor")
        Dim user As SecurityDataset.SecurityUserRow = ds.SecurityUser.NewRow()
        user.ID = Guid.NewGuid()
        user.Role_ID = clerkID
        user.FirstName = "Ann"
        user.LastName = "Lee"
        user.UserID = "alee"
        ds.SecurityUser.Rows.Add(user)
        For Each unitName As String In New String() {"Clinics", "Reports"}
            Dim permission As SecurityDataset.SecurityUnitPermissionRow = ds.SecurityUnitPermission.NewRow()
            permission.ID = Guid.NewGuid()
            permission.Role_ID = clerkID
            permission.Unit_ID = Guid.NewGuid()
            ' Only the "Clinics" permission gets StateViewIn True, so the two permissions can be
            ' told apart in the printed output.
            permission.StateViewIn = (unitName = "Clinics")
            permission.InsertStfpID = Guid.Empty
            permission.InsertDt = Date.UtcNow
            permission.ModifyStfpID = Guid.Empty
            permission.ModifyDt = Date.UtcNow
            ds.SecurityUnitPermission.AddSecurityUnitPermissionRow(permission)
        Next
        ' Accepting changes leaves every row Unchanged, as after a data adapter fill, so the row
        ' states printed later show only what LoadCollectionIntoDataset did.
        ds.AcceptChanges()

        Dim convertor As New SecurityConvertor()
        Dim entity As SecurityDatasetEntity = convertor.LoadDatasetIntoCollection(ds)
        Console.WriteLine("Roles loaded:")
        For Each role As SecurityRole In entity.SecurityRoleList
            Console.WriteLine("  {0}: {1} user(s), {2} unit permission(s)", role.Name, role.SecurityUserList.Count, role.SecurityUnitPermissionList.Count)
            For Each u As SecurityUser In role.SecurityUserList
                Console.WriteLine("    user {0} {1} ({2})", u.FirstName, u.LastName, u.UserID)
            Next
            For Each p As SecurityUnitPermission In role.SecurityUnitPermissionList
                Console.WriteLine("    permission {0}, view: {1}", p.ID, p.StateViewIn)
            Next
        Next

        Dim clerk As SecurityRole = entity.SecurityRoleList.Find(Function(r) r.ID = clerkID)
        clerk.Name = "Senior clerk"
        ' The rename is paired with isChanged because, as in BroadCastMessageConvertor, an object
        ' carrying neither isNew nor isChanged leaves its row untouched.
        clerk.isChanged = True
        ' Index 1 is the second permission in the order the convertor filled the list; putting it
        ' in the deleted list asks for its row to be deleted while it stays in the current list.
        clerk.SecurityUnitPermissionDeletedList.Add(clerk.SecurityUnitPermissionList(1))
        ' The new role carries isNew so it is treated as an insert; it has no users or permissions
        ' of its own.
        entity.SecurityRoleList.Add(New SecurityRole With {.ID = Guid.NewGuid(), .Name = "Manager", .Status = "A", .isNew = True})
        convertor.LoadCollectionIntoDataset(ds, entity)
        Console.WriteLine("Rows after LoadCollectionIntoDataset:")
        PrintRowStates(ds.SecurityRole)
        PrintRowStates(ds.SecurityUnitPermission)

        ' The transient in-memory database lives with this connection, so both contexts below,
        ' built on the same connection, see the same data.
        Dim connection As EntityConnection = Effort.EntityConnectionFactory.CreateTransient( _
            "metadata=res://SystemAdminDAL/WICEntities.csdl|res://SystemAdminDAL/WICEntities.ssdl|res://SystemAdminDAL/WICEntities.msl")
        Dim log As New EBTMessageLog With {.ID = Guid.NewGuid(), .Incf_ID = Guid.NewGuid(), .isNew = True, _
            .EBTMessageTypeCd = "BAL", .EBTMessageDt = DateTimeOffset.Now, .EBTMessageContentsXML = "<balance/>"}
        ' EBTML_ID is set to the parent log's ID, which ties the response to its log.
        log.EBTMessageLogResponseList.Add(New EBTMessageLogResponse With {.ID = Guid.NewGuid(), .EBTML_ID = log.ID, .isNew = True, _
            .DispositionDt = DateTimeOffset.Now, .DispositionCd = "OK", .EBTHostReturnCd = "00"})
        Dim logs As New EBTMessageLogDatasetEntity()
        logs.EBTMessageLogList.Add(log)
        Dim logConvertor As New EBTMessageLogConvertor()
        Dim context As New WICEntities(connection)
        logConvertor.LoadCollectionIntoEntity(context, logs)
        ' SaveChanges writes to the in-memory database whatever the convertor placed in the
        ' context.
        context.SaveChanges()

        ' A fresh context on the same connection holds no tracked objects, so the logs and
        ' responses printed come from what was saved.
        Dim loaded As EBTMessageLogDatasetEntity = logConvertor.LoadEntityIntoCollection(New WICEntities(connection).EBTMessageLogEntities)
        Console.WriteLine("Message logs read back from WICEntities:")
        For Each saved As EBTMessageLog In loaded.EBTMessageLogList
            Console.WriteLine("  {0} {1}, {2} response(s)", saved.EBTMessageTypeCd, saved.EBTMessageContentsXML, saved.EBTMessageLogResponseList.Count)
            For Each response As EBTMessageLogResponse In saved.EBTMessageLogResponseList
                Console.WriteLine("    response {0}, host code {1}", response.DispositionCd, response.EBTHostReturnCd)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Every column is filled before the typed add, with insert and modify times from the UTC
    ''' clock.
    ''' </summary>
    Private Sub AddRole(ByVal ds As SecurityDataset, ByVal id As Guid, ByVal name As String)
        Dim row As SecurityDataset.SecurityRoleRow = ds.SecurityRole.NewRow()
        row.ID = id
        row.Name = name
        row.Status = "A"
        row.InsertStfpID = Guid.Empty
        row.InsertDt = Date.UtcNow
        row.ModifyStfpID = Guid.Empty
        row.ModifyDt = Date.UtcNow
        ds.SecurityRole.AddSecurityRoleRow(row)
    End Sub

    Private Sub PrintRowStates(ByVal table As DataTable)
        For Each row As DataRow In table.Rows
            ' A deleted row's Current version cannot be read, so its ID is read from the Original
            ' version; added rows have no Original version, so every other row uses Current.
            Dim version As DataRowVersion = If(row.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Current)
            Console.WriteLine("  {0} {1}: {2}", table.TableName, row("ID", version), row.RowState)
        Next
    End Sub

End Module
