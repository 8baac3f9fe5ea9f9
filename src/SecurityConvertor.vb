' Converts security data both ways between the typed SecurityDataset and a SecurityDatasetEntity
' object graph. Reading walks the role table and builds each role together with its user and
' unit-permission child rows, found through the dataset relations, then reads the unit table into
' a flat list. Writing pushes roles and their unit permissions back: new items are inserted, or
' overwrite an existing row with the same ID; changed items update existing rows; deleted-list
' items are removed last. Both directions work on the shared _entity field, which each public
' method sets before calling the private loaders, so those loaders depend on it being set first.
Imports TALMEBEX.Services.SystemAdministration.Datasets.SecurityDataset
Imports TALMEBEX.Services.Base.BusinessObjects

Public Class SecurityConvertor

#Region " Entity - Dataset Converter Methods "

    ''' <summary>
    ''' Holds the entity that the current conversion reads from or fills. Every private loader works
    ''' on this field instead of taking the entity as a parameter.
    ''' </summary>
    Private _entity As SecurityDatasetEntity
    ''' <summary>
    ''' Returns whichever entity was last built by LoadDatasetIntoCollection, passed to
    ''' LoadCollectionIntoDataset, or assigned here.
    ''' </summary>
    Public Overridable Property Entity() As SecurityDatasetEntity
        Get
            Return Me._entity
        End Get
        Set(ByVal value As SecurityDatasetEntity)
            Me._entity = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a fresh entity from the dataset and also keeps it in _entity. Roles are read before
    ''' units, and each loader appends to the new entity's lists. The result therefore holds one
    ''' object per table row and nothing from earlier calls.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As Datasets.SecurityDataset) As SecurityDatasetEntity

        ' A new instance is needed because the loaders only append; reusing the previous entity
        ' would duplicate every item.
        Me._entity = New SecurityDatasetEntity

        Me.LoadSecurityRole(thisDataset.SecurityRole)
        Me.LoadSecurityUnit(thisDataset.SecurityUnit)

        Return Me._entity

    End Function

    ''' <summary>
    ''' Writes the entity's role changes into the dataset's tables in place, leaving them as pending
    ''' row changes in the dataset. Only the role table and the unit-permission table are touched;
    ''' units and users held in the entity are not written by this path.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As Datasets.SecurityDataset, ByVal entity As SecurityDatasetEntity)

        ' Stored so that LoadSecurityRoleList can read SecurityRoleList and
        ' SecurityRoleDeletedList from it.
        Me._entity = entity

        Me.LoadSecurityRoleList(thisDataset.SecurityRole)

    End Sub

    ''' <summary>
    ''' Creates one SecurityRole per table row and copies the scalar columns. It then attaches that
    ''' role's users and unit permissions, found through the dataset's parent-child relations.
    ''' </summary>
    Private Sub LoadSecurityRole(ByVal tableSecurityRole As SecurityRoleDataTable)
        Dim rows As DataRowCollection = tableSecurityRole.Rows
        Dim security_boEntity As SecurityRole

        ' The loop variable is typed, so each DataRow in the collection is cast to
        ' SecurityRoleRow.
        For Each row As SecurityRoleRow In rows
            security_boEntity = New SecurityRole
            security_boEntity.ID = row.ID
            security_boEntity.Name = row.Name
            security_boEntity.Status = row.Status
            security_boEntity.InsertStfpID = row.InsertStfpID
            security_boEntity.InsertDt = row.InsertDt
            security_boEntity.ModifyStfpID = row.ModifyStfpID
            security_boEntity.ModifyDt = row.ModifyDt

            ' GetSecurityUserRows and GetSecurityUnitPermissionRows return only the child rows
            ' related to this role, so each child lands under its own parent. A role with no child
            ' rows adds nothing to either list.
            Me.LoadSecurityUser(row.GetSecurityUserRows, security_boEntity.SecurityUserList)
            Me.LoadSecurityUnitPermission(row.GetSecurityUnitPermissionRows, security_boEntity.SecurityUnitPermissionList)

            Me._entity.SecurityRoleList.Add(security_boEntity)
        Next
    End Sub

    ''' <summary>
    ''' Copies a role's fields onto a row and stamps audit times in UTC. InsertDt is set to now only
    ''' for new objects and is otherwise kept; ModifyDt is set to now for new or changed objects.
    ''' For example, a new role gets both stamps from the current clock, while an unchanged existing
    ''' role keeps its stored InsertDt and ModifyDt.
    ''' </summary>
    Private Sub UpdatetableSecurityRoleRow(ByVal row As SecurityRoleRow, ByVal obj As SecurityRole)
        row.ID = obj.ID
        row.Name = obj.Name
        row.Status = obj.Status
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = System.DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = System.DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
    End Sub

    ''' <summary>
    ''' Marks each role in the deleted list for deletion, finding its row by primary key; roles with
    ''' no matching row are skipped. The role's unit-permission child rows are deleted before the
    ''' role row, so they are also flagged for removal. User rows are not touched here.
    ''' </summary>
    Private Sub DeletetableSecurityRoleRow(ByVal SecurityRoleList As ServiceList(Of SecurityRole), ByVal tableSecurityRole As SecurityRoleDataTable)
        Dim row As SecurityRoleRow
        For Each item As SecurityRole In SecurityRoleList
            row = tableSecurityRole.FindByID(item.ID)
            If row IsNot Nothing Then
                Me.DeletetableSecurityUnitPermissionRow(row.GetSecurityUnitPermissionRows)
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies the same cascade to an array of role rows already in hand: permission children
    ''' first, then the role row itself.
    ''' </summary>
    Private Sub DeletetableSecurityRoleRow(ByVal rows As SecurityRoleRow())
        For Each row As SecurityRoleRow In rows
            Me.DeletetableSecurityUnitPermissionRow(row.GetSecurityUnitPermissionRows)
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Applies every role in the entity to the table, then that role's unit permissions, and
    ''' handles the deleted list only at the end. Because deletions run last, a role present in both
    ''' lists ends up deleted rather than re-added. For a row added in this same pass, ADO.NET's
    ''' Delete removes it from the table outright.
    ''' </summary>
    Private Sub LoadSecurityRoleList(ByVal tableSecurityRole As SecurityRoleDataTable)
        Dim row, rowNew, rowChanged As SecurityRoleRow
        Dim tableSecurityUnitPermission As SecurityUnitPermissionDataTable
        For Each Item As SecurityRole In Me._entity.SecurityRoleList
            ' Select Case True takes the first matching case, so an item flagged both new and
            ' changed is treated as new. Items with neither flag leave their role row untouched.
            Select Case True
                Case Item.isNew
                    ' A new item whose ID already has a row overwrites that row. This avoids
                    ' adding a second row with the same primary key that FindByID searches on.
                    rowNew = tableSecurityRole.FindByID(Item.ID)
                    If rowNew Is Nothing Then
                        ' NewRow returns a detached row. Filling it before AddSecurityRoleRow
                        ' means the columns that disallow nulls are already set when the row joins
                        ' the table.
                        rowNew = tableSecurityRole.NewRow()
                        Me.UpdatetableSecurityRoleRow(rowNew, Item)
                        tableSecurityRole.AddSecurityRoleRow(rowNew)
                    Else
                        Me.UpdatetableSecurityRoleRow(rowNew, Item)
                    End If
                Case Item.isChanged
                    ' A changed item with no matching row is ignored. Its permissions are then
                    ' skipped too, because the lookup after this block finds no role row.
                    rowChanged = tableSecurityRole.FindByID(Item.ID)
                    If rowChanged IsNot Nothing Then
                        Me.UpdatetableSecurityRoleRow(rowChanged, Item)
                    End If
            End Select
            ' The row is looked up again so that permissions are processed for every role that now
            ' has a row, including unchanged ones. Roles without a row have their permission edits
            ' ignored.
            row = tableSecurityRole.FindByID(Item.ID)
            If row IsNot Nothing Then
                ' The permission table is reached through the role table's owning DataSet. The
                ' role table must therefore belong to a SecurityDataset for this cast to work.
                tableSecurityUnitPermission = CType(tableSecurityRole.DataSet, Datasets.SecurityDataset).SecurityUnitPermission
                'expand UnitPermissionList... 
                Me.LoadSecurityUnitPermissionList(Item.SecurityUnitPermissionList, Item.SecurityUnitPermissionDeletedList, tableSecurityUnitPermission)
            End If
        Next
        'process the _parent in the end
        Me.DeletetableSecurityRoleRow(Me._entity.SecurityRoleDeletedList, tableSecurityRole)
    End Sub

#Region " SecurityUser - dataset: each parent will have its own o/p-s "
    ''' <summary>
    ''' Builds one SecurityUser per child row of a role and appends it to that role's list. Null
    ''' MiddleInitial and LastNameSuffix become Nothing, and a null JobTitleCd becomes String.Empty;
    ''' the other columns are read directly.
    ''' </summary>
    Private Sub LoadSecurityUser(ByVal rows As SecurityUserRow(), ByVal SecurityUserList As ServiceList(Of SecurityUser))
        Dim boEntity As SecurityUser
        For Each row As SecurityUserRow In rows
            boEntity = New SecurityUser
            boEntity.ID = row.ID
            boEntity.Role_ID = row.Role_ID
            boEntity.FirstName = row.FirstName
            If row.IsMiddleInitialNull Then
                boEntity.MiddleInitial = Nothing
            Else
                boEntity.MiddleInitial = row.MiddleInitial
            End If
            boEntity.LastName = row.LastName
            If row.IsLastNameSuffixNull Then
                boEntity.LastNameSuffix = Nothing
            Else
                boEntity.LastNameSuffix = row.LastNameSuffix
            End If
            If row.IsJobTitleCdNull Then
                ' Unlike the optional name parts, a null job title code is turned into
                ' String.Empty, so it cannot be told apart from a stored empty code.
                boEntity.JobTitleCd = String.Empty
            Else
                boEntity.JobTitleCd = row.JobTitleCd
            End If
            boEntity.UserID = row.UserID
            SecurityUserList.Add(boEntity)
        Next
    End Sub
#End Region

#Region "SecurityUnitPermission - dataset : each parent will have its own  o/p-s"
    ''' <summary>
    ''' Builds one SecurityUnitPermission per child row of a role. Null Unit_ID and Role_ID become
    ''' Guid.Empty, and each null permission flag in the State, LA and Clinic groups becomes
    ''' Nothing, so an absent flag stays distinguishable from a stored value. Audit columns are
    ''' copied as they are.
    ''' </summary>
    Private Sub LoadSecurityUnitPermission(ByVal rows As SecurityUnitPermissionRow(), ByVal SecurityUnitPermissionList As ServiceList(Of SecurityUnitPermission))
        Dim boEntity As SecurityUnitPermission
        For Each row As SecurityUnitPermissionRow In rows
            boEntity = New SecurityUnitPermission
            boEntity.ID = row.ID
            ' A missing key is represented by Guid.Empty here.
            ' UpdatetableSecurityUnitPermissionRow turns Guid.Empty back into DBNull, so a null
            ' Unit_ID survives a load and save round trip.
            If row.IsUnit_IDNull Then
                boEntity.Unit_ID = Guid.Empty
            Else
                boEntity.Unit_ID = row.Unit_ID
            End If
            If row.IsRole_IDNull Then
                boEntity.Role_ID = Guid.Empty
            Else
                boEntity.Role_ID = row.Role_ID
            End If
            If row.IsStateNewInNull Then
                boEntity.StateNewIn = Nothing
            Else
                boEntity.StateNewIn = row.StateNewIn
            End If
            If row.IsStateEditInNull Then
                boEntity.StateEditIn = Nothing
            Else
                boEntity.StateEditIn = row.StateEditIn
            End If
            If row.IsStateEditTodayInNull Then
                boEntity.StateEditTodayIn = Nothing
            Else
                boEntity.StateEditTodayIn = row.StateEditTodayIn
            End If
            If row.IsStateDeleteInNull Then
                boEntity.StateDeleteIn = Nothing
            Else
                boEntity.StateDeleteIn = row.StateDeleteIn
            End If
            If row.IsStateDeleteTodayInNull Then
                boEntity.StateDeleteTodayIn = Nothing
            Else
                boEntity.StateDeleteTodayIn = row.StateDeleteTodayIn
            End If
            If row.IsStateViewInNull Then
                boEntity.StateViewIn = Nothing
            Else
                boEntity.StateViewIn = row.StateViewIn
            End If
            If row.IsStateExecuteInNull Then
                boEntity.StateExecuteIn = Nothing
            Else
                boEntity.StateExecuteIn = row.StateExecuteIn
            End If

            If row.IsLANewInNull Then
                boEntity.LANewIn = Nothing
            Else
                boEntity.LANewIn = row.LANewIn
            End If
            If row.IsLAEditInNull Then
                boEntity.LAEditIn = Nothing
            Else
                boEntity.LAEditIn = row.LAEditIn
            End If
            If row.IsLAEditTodayInNull Then
                boEntity.LAEditTodayIn = Nothing
            Else
                boEntity.LAEditTodayIn = row.LAEditTodayIn
            End If
            If row.IsLADeleteInNull Then
                boEntity.LADeleteIn = Nothing
            Else
                boEntity.LADeleteIn = row.LADeleteIn
            End If
            If row.IsLADeleteTodayInNull Then
                boEntity.LADeleteTodayIn = Nothing
            Else
                boEntity.LADeleteTodayIn = row.LADeleteTodayIn
            End If
            If row.IsLAViewInNull Then
                boEntity.LAViewIn = Nothing
            Else
                boEntity.LAViewIn = row.LAViewIn
            End If
            If row.IsLAExecuteInNull Then
                boEntity.LAExecuteIn = Nothing
            Else
                boEntity.LAExecuteIn = row.LAExecuteIn
            End If
            If row.IsClinicNewInNull Then
                boEntity.ClinicNewIn = Nothing
            Else
                boEntity.ClinicNewIn = row.ClinicNewIn
            End If
            If row.IsClinicEditInNull Then
                boEntity.ClinicEditIn = Nothing
            Else
                boEntity.ClinicEditIn = row.ClinicEditIn
            End If
            If row.IsClinicEditTodayInNull Then
                boEntity.ClinicEditTodayIn = Nothing
            Else
                boEntity.ClinicEditTodayIn = row.ClinicEditTodayIn
            End If
            If row.IsClinicDeleteInNull Then
                boEntity.ClinicDeleteIn = Nothing
            Else
                boEntity.ClinicDeleteIn = row.ClinicDeleteIn
            End If
            If row.IsClinicDeleteTodayInNull Then
                boEntity.ClinicDeleteTodayIn = Nothing
            Else
                boEntity.ClinicDeleteTodayIn = row.ClinicDeleteTodayIn
            End If
            If row.IsClinicViewInNull Then
                boEntity.ClinicViewIn = Nothing
            Else
                boEntity.ClinicViewIn = row.ClinicViewIn
            End If
            If row.IsClinicExecuteInNull Then
                boEntity.ClinicExecuteIn = Nothing
            Else
                boEntity.ClinicExecuteIn = row.ClinicExecuteIn
            End If

            boEntity.InsertStfpID = row.InsertStfpID
            boEntity.InsertDt = row.InsertDt
            boEntity.ModifyStfpID = row.ModifyStfpID
            boEntity.ModifyDt = row.ModifyDt
            SecurityUnitPermissionList.Add(boEntity)
        Next
    End Sub

    ''' <summary>
    ''' Copies a permission object onto a row, writing DBNull for every field that is Nothing. The
    ''' two keys are also nulled when they equal Guid.Empty, matching how LoadSecurityUnitPermission
    ''' reads them: Unit_ID = Guid.Empty calls SetUnit_IDNull, while any other Guid is stored. Audit
    ''' stamps follow the same new/changed rule as role rows.
    ''' </summary>
    Private Sub UpdatetableSecurityUnitPermissionRow(ByVal row As SecurityUnitPermissionRow, ByVal obj As SecurityUnitPermission)
        row.ID = obj.ID
        If obj.Unit_ID.HasValue AndAlso Not obj.Unit_ID.Equals(Guid.Empty) Then
            row.Unit_ID = obj.Unit_ID
        Else
            row.SetUnit_IDNull()
        End If
        If obj.Role_ID.HasValue AndAlso Not obj.Role_ID.Equals(Guid.Empty) Then
            row.Role_ID = obj.Role_ID
        Else
            row.SetRole_IDNull()
        End If
        ' Each flag maps HasValue to the stored value and Nothing to DBNull, mirroring the null
        ' checks made on load.
        If obj.StateNewIn.HasValue Then
            row.StateNewIn = obj.StateNewIn
        Else
            row.SetStateNewInNull()
        End If
        If obj.StateEditIn.HasValue Then
            row.StateEditIn = obj.StateEditIn
        Else
            row.SetStateEditInNull()
        End If
        If obj.StateEditTodayIn.HasValue Then
            row.StateEditTodayIn = obj.StateEditTodayIn
        Else
            row.SetStateEditTodayInNull()
        End If
        If obj.StateDeleteIn.HasValue Then
            row.StateDeleteIn = obj.StateDeleteIn
        Else
            row.SetStateDeleteInNull()
        End If
        If obj.StateDeleteTodayIn.HasValue Then
            row.StateDeleteTodayIn = obj.StateDeleteTodayIn
        Else
            row.SetStateDeleteTodayInNull()
        End If
        If obj.StateViewIn.HasValue Then
            row.StateViewIn = obj.StateViewIn
        Else
            row.SetStateViewInNull()
        End If
        If obj.StateExecuteIn.HasValue Then
            row.StateExecuteIn = obj.StateExecuteIn
        Else
            row.SetStateExecuteInNull()
        End If

        If obj.LANewIn.HasValue Then
            row.LANewIn = obj.LANewIn
        Else
            row.SetLANewInNull()
        End If
        If obj.LAEditIn.HasValue Then
            row.LAEditIn = obj.LAEditIn
        Else
            row.SetLAEditInNull()
        End If
        If obj.LAEditTodayIn.HasValue Then
            row.LAEditTodayIn = obj.LAEditTodayIn
        Else
            row.SetLAEditTodayInNull()
        End If
        If obj.LADeleteIn.HasValue Then
            row.LADeleteIn = obj.LADeleteIn
        Else
            row.SetLADeleteInNull()
        End If
        If obj.LADeleteTodayIn.HasValue Then
            row.LADeleteTodayIn = obj.LADeleteTodayIn
        Else
            row.SetLADeleteTodayInNull()
        End If
        If obj.LAViewIn.HasValue Then
            row.LAViewIn = obj.LAViewIn
        Else
            row.SetLAViewInNull()
        End If
        If obj.LAExecuteIn.HasValue Then
            row.LAExecuteIn = obj.LAExecuteIn
        Else
            row.SetLAExecuteInNull()
        End If

        If obj.ClinicNewIn.HasValue Then
            row.ClinicNewIn = obj.ClinicNewIn
        Else
            row.SetClinicNewInNull()
        End If
        If obj.ClinicEditIn.HasValue Then
            row.ClinicEditIn = obj.ClinicEditIn
        Else
            row.SetClinicEditInNull()
        End If
        If obj.ClinicEditTodayIn.HasValue Then
            row.ClinicEditTodayIn = obj.ClinicEditTodayIn
        Else
            row.SetClinicEditTodayInNull()
        End If
        If obj.ClinicDeleteIn.HasValue Then
            row.ClinicDeleteIn = obj.ClinicDeleteIn
        Else
            row.SetClinicDeleteInNull()
        End If
        If obj.ClinicDeleteTodayIn.HasValue Then
            row.ClinicDeleteTodayIn = obj.ClinicDeleteTodayIn
        Else
            row.SetClinicDeleteTodayInNull()
        End If
        If obj.ClinicViewIn.HasValue Then
            row.ClinicViewIn = obj.ClinicViewIn
        Else
            row.SetClinicViewInNull()
        End If
        If obj.ClinicExecuteIn.HasValue Then
            row.ClinicExecuteIn = obj.ClinicExecuteIn
        Else
            row.SetClinicExecuteInNull()
        End If

        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = System.DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = System.DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
    End Sub

    ''' <summary>
    ''' Marks each permission in a role's deleted list for deletion by primary key. Items whose row
    ''' is not in the table are skipped.
    ''' </summary>
    Private Sub DeletetableSecurityUnitPermissionRow(ByVal SecurityUnitPermissionList As ServiceList(Of SecurityUnitPermission), ByVal tableSecurityUnitPermission As SecurityUnitPermissionDataTable)
        Dim row As SecurityUnitPermissionRow
        For Each item As SecurityUnitPermission In SecurityUnitPermissionList
            row = tableSecurityUnitPermission.FindByID(item.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every row in the array. Role deletion uses it to remove a role's permission children
    ''' together with the role.
    ''' </summary>
    Private Sub DeletetableSecurityUnitPermissionRow(ByVal rows As SecurityUnitPermissionRow())
        For Each row As SecurityUnitPermissionRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Applies one role's permission list to the table with the same new/changed rules as roles,
    ''' then deletes that role's removed permissions. The table is shared by all roles, so a lookup
    ''' by ID searches every role's permissions, not just this role's.
    ''' </summary>
    Private Sub LoadSecurityUnitPermissionList(ByVal SecurityUnitPermissionList As ServiceList(Of SecurityUnitPermission), ByVal SecurityUnitPermissionDeletedList As ServiceList(Of SecurityUnitPermission), ByVal tableSecurityUnitPermission As SecurityUnitPermissionDataTable)
        Dim rowNew, rowChanged As SecurityUnitPermissionRow
        For Each Item As SecurityUnitPermission In SecurityUnitPermissionList
            ' A new flag takes precedence over changed, and items with neither flag are left as
            ' they are.
            Select Case True
                Case Item.isNew
                    rowNew = tableSecurityUnitPermission.FindByID(Item.ID)
                    If rowNew Is Nothing Then
                        rowNew = tableSecurityUnitPermission.NewRow()
                        Me.UpdatetableSecurityUnitPermissionRow(rowNew, Item)
                        tableSecurityUnitPermission.AddSecurityUnitPermissionRow(rowNew)
                    Else
                        Me.UpdatetableSecurityUnitPermissionRow(rowNew, Item)
                    End If
                Case Item.isChanged
                    ' A changed permission whose row is missing is ignored rather than inserted.
                    rowChanged = tableSecurityUnitPermission.FindByID(Item.ID)
                    If rowChanged IsNot Nothing Then
                        Me.UpdatetableSecurityUnitPermissionRow(rowChanged, Item)
                    End If
            End Select
        Next
        'process the Parent/Grandparent in the end
        Me.DeletetableSecurityUnitPermissionRow(SecurityUnitPermissionDeletedList, tableSecurityUnitPermission)
    End Sub
#End Region

    ''' <summary>
    ''' Reads the unit table into the entity's flat SecurityUnitList; units have no child rows in
    ''' this conversion. Optional state, LA, clinic and parameter columns become Nothing when null.
    ''' Only the insert audit columns are read for units.
    ''' </summary>
    Private Sub LoadSecurityUnit(ByVal tableSecurityUnit As SecurityUnitDataTable)
        Dim rows As DataRowCollection = tableSecurityUnit.Rows
        Dim boEntity As SecurityUnit

        For Each row As SecurityUnitRow In rows
            boEntity = New SecurityUnit
            boEntity.ID = row.ID
            boEntity.Name = row.Name
            boEntity.BusinessServiceCd = row.BusinessServiceCd
            boEntity.TodayIn = row.TodayIn
            boEntity.DisconnectedIn = row.DisconnectedIn
            boEntity.TaskIn = row.TaskIn
            If row.IsStateInNull Then
                boEntity.StateIn = Nothing
            Else
                boEntity.StateIn = row.StateIn
            End If
            If row.IsLAInNull Then
                boEntity.LAIn = Nothing
            Else
                boEntity.LAIn = row.LAIn
            End If
            If row.IsClinicInNull Then
                boEntity.ClinicIn = Nothing
            Else
                boEntity.ClinicIn = row.ClinicIn
            End If
            boEntity.DisplaySeqNr = row.DisplaySeqNr
            If row.IsParameterNameNull Then
                boEntity.ParameterName = Nothing
            Else
                boEntity.ParameterName = row.ParameterName
            End If
            If row.IsParameterValueNull Then
                boEntity.ParameterValue = Nothing
            Else
                boEntity.ParameterValue = row.ParameterValue
            End If
            boEntity.InsertStfpID = row.InsertStfpID
            boEntity.InsertDt = row.InsertDt

            Me._entity.SecurityUnitList.Add(boEntity)

        Next
    End Sub

#End Region

End Class
