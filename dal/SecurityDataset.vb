''' <summary>
''' The typed DataSet of SecurityConvertor: roles with their users and unit permissions, and the
''' security units.
''' </summary>
Public Class SecurityDataset
    Inherits DataSet

    ''' <summary>
    ''' All four tables must be added before the relations, for two reasons.
    ''' DataRelationCollection.Add needs columns from tables that belong to this DataSet. The
    ''' properties used to reach those columns also look the tables up by name and return Nothing
    ''' until the tables are in.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "SecurityDataset"
        Me.Tables.Add(New SecurityRoleDataTable())
        Me.Tables.Add(New SecurityUserDataTable())
        Me.Tables.Add(New SecurityUnitPermissionDataTable())
        Me.Tables.Add(New SecurityUnitDataTable())
        ' With createConstraints:=False, this relation has no unique or foreign-key constraint. A
        ' SecurityUser row may carry a Role_ID that no role has, and deleting or re-keying a role
        ' leaves its user rows as they are. GetChildRows still matches rows by value.
        Me.Relations.Add("SecurityRole_SecurityUser", Me.SecurityRole.Columns("ID"), Me.SecurityUser.Columns("Role_ID"), createConstraints:=False)
        ' This relation uses the default settings. These add a UniqueConstraint on
        ' SecurityRole.ID, if none exists, and a ForeignKeyConstraint on
        ' SecurityUnitPermission.Role_ID. With EnforceConstraints on, a permission row whose
        ' Role_ID matches no role is rejected, while a DBNull Role_ID passes. Under the default
        ' cascade rules, deleting a role also deletes its permission rows.
        Me.Relations.Add("SecurityRole_SecurityUnitPermission", Me.SecurityRole.Columns("ID"), Me.SecurityUnitPermission.Columns("Role_ID"))
    End Sub

    ''' <summary>
    ''' Each of the four table properties casts the result of a by-name lookup, so each gives
    ''' Nothing if its string and the registered table name ever differ.
    ''' </summary>
    Public ReadOnly Property SecurityRole() As SecurityRoleDataTable
        Get
            Return CType(Me.Tables("SecurityRole"), SecurityRoleDataTable)
        End Get
    End Property

    Public ReadOnly Property SecurityUser() As SecurityUserDataTable
        Get
            Return CType(Me.Tables("SecurityUser"), SecurityUserDataTable)
        End Get
    End Property

    Public ReadOnly Property SecurityUnitPermission() As SecurityUnitPermissionDataTable
        Get
            Return CType(Me.Tables("SecurityUnitPermission"), SecurityUnitPermissionDataTable)
        End Get
    End Property

    Public ReadOnly Property SecurityUnit() As SecurityUnitDataTable
        Get
            Return CType(Me.Tables("SecurityUnit"), SecurityUnitDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Roles are the parent side of both relations, so the ID values here drive both
    ''' GetSecurityUserRows and GetSecurityUnitPermissionRows.
    ''' </summary>
    Public Class SecurityRoleDataTable
        Inherits TypedTable(Of SecurityRoleRow)

        Public Sub New()
            MyBase.New("SecurityRole", _
                "ID", GetType(Guid), _
                "Name", GetType(String), _
                "Status", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        Public Sub AddSecurityRoleRow(ByVal row As SecurityRoleRow)
            ' The UniqueConstraint on ID exists once the permission relation is built, so adding a
            ' role whose ID is already present raises a ConstraintException.
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class SecurityRoleRow
        Inherits DataRow

        ''' <summary>
        ''' Role rows are created by the table through a DataRowBuilder; Friend keeps this
        ''' constructor out of reach outside the assembly.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                ' Changing a role's ID cascades to its permission rows through the constrained
                ' relation, but not to its user rows. Afterwards GetSecurityUserRows for the new
                ' ID misses those users, and they still carry the old Role_ID.
                Me("ID") = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me("Name")
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return Me("Status")
            End Get
            Set(ByVal value As String)
                Me("Status") = value
            End Set
        End Property

        Public Property InsertStfpID() As Guid
            Get
                Return Me("InsertStfpID")
            End Get
            Set(ByVal value As Guid)
                Me("InsertStfpID") = value
            End Set
        End Property

        Public Property InsertDt() As Date
            Get
                Return Me("InsertDt")
            End Get
            Set(ByVal value As Date)
                Me("InsertDt") = value
            End Set
        End Property

        Public Property ModifyStfpID() As Guid
            Get
                Return Me("ModifyStfpID")
            End Get
            Set(ByVal value As Guid)
                Me("ModifyStfpID") = value
            End Set
        End Property

        Public Property ModifyDt() As Date
            Get
                Return Me("ModifyDt")
            End Get
            Set(ByVal value As Date)
                Me("ModifyDt") = value
            End Set
        End Property

        Public Function GetSecurityUserRows() As SecurityUserRow()
            ' This returns the user rows whose Role_ID equals this row's ID, or an empty array
            ' when there are none. The array is cast as a whole, so the cast works only if the
            ' child table creates its row arrays as SecurityUserRow(). Having SecurityUserRow
            ' elements inside a DataRow() array would not be enough.
            Return CType(Me.GetChildRows("SecurityRole_SecurityUser"), SecurityUserRow())
        End Function

        Public Function GetSecurityUnitPermissionRows() As SecurityUnitPermissionRow()
            ' Permission rows whose Role_ID is DBNull never match any role, so this method never
            ' returns them for any role.
            Return CType(Me.GetChildRows("SecurityRole_SecurityUnitPermission"), SecurityUnitPermissionRow())
        End Function

    End Class

    ''' <summary>
    ''' This table gets no KeyOnID call and no typed Add method. The only link to roles is the
    ''' unconstrained relation on Role_ID.
    ''' </summary>
    Public Class SecurityUserDataTable
        Inherits TypedTable(Of SecurityUserRow)

        Public Sub New()
            ' Each row holds a single Role_ID. The same UserID under two roles therefore needs two
            ' rows, one per role.
            MyBase.New("SecurityUser", _
                "ID", GetType(Guid), _
                "Role_ID", GetType(Guid), _
                "FirstName", GetType(String), _
                "MiddleInitial", GetType(String), _
                "LastName", GetType(String), _
                "LastNameSuffix", GetType(String), _
                "JobTitleCd", GetType(String), _
                "UserID", GetType(String))
        End Sub

    End Class

    Public Class SecurityUserRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property Role_ID() As Guid
            Get
                Return Me("Role_ID")
            End Get
            Set(ByVal value As Guid)
                ' Assigning Role_ID moves this user into another role's GetSecurityUserRows result
                ' at once. No constraint checks that the role exists.
                Me("Role_ID") = value
            End Set
        End Property

        Public Property FirstName() As String
            Get
                Return Me("FirstName")
            End Get
            Set(ByVal value As String)
                Me("FirstName") = value
            End Set
        End Property

        Public Property MiddleInitial() As String
            Get
                ' MiddleInitial, LastNameSuffix and JobTitleCd are the nullable columns of this
                ' table. Check the matching IsNull function before reading them, because their
                ' getters throw on DBNull.
                Return Me("MiddleInitial")
            End Get
            Set(ByVal value As String)
                Me("MiddleInitial") = value
            End Set
        End Property

        Public Property LastName() As String
            Get
                Return Me("LastName")
            End Get
            Set(ByVal value As String)
                Me("LastName") = value
            End Set
        End Property

        Public Property LastNameSuffix() As String
            Get
                Return Me("LastNameSuffix")
            End Get
            Set(ByVal value As String)
                Me("LastNameSuffix") = value
            End Set
        End Property

        Public Property JobTitleCd() As String
            Get
                Return Me("JobTitleCd")
            End Get
            Set(ByVal value As String)
                Me("JobTitleCd") = value
            End Set
        End Property

        Public Property UserID() As String
            Get
                ' UserID is a String and is separate from the Guid ID used as the row's identity.
                Return Me("UserID")
            End Get
            Set(ByVal value As String)
                Me("UserID") = value
            End Set
        End Property

        ''' <summary>
        ''' This row type has only IsNull checks and no Set...Null methods. To clear one of these
        ''' columns, assign Convert.DBNull through the row indexer.
        ''' </summary>
        Public Function IsMiddleInitialNull() As Boolean
            Return Me.IsNull("MiddleInitial")
        End Function

        Public Function IsLastNameSuffixNull() As Boolean
            Return Me.IsNull("LastNameSuffix")
        End Function

        Public Function IsJobTitleCdNull() As Boolean
            Return Me.IsNull("JobTitleCd")
        End Function

    End Class

    ''' <summary>
    ''' Each permission row holds 21 Boolean flags in three groups, State, LA and Clinic. Each group
    ''' uses the same seven suffixes: New, Edit, EditToday, Delete, DeleteToday, View and Execute.
    ''' </summary>
    Public Class SecurityUnitPermissionDataTable
        Inherits TypedTable(Of SecurityUnitPermissionRow)

        Public Sub New()
            ' Unit_ID and Role_ID are both Guid columns. Only Role_ID takes part in a relation.
            MyBase.New("SecurityUnitPermission", _
                "ID", GetType(Guid), _
                "Unit_ID", GetType(Guid), _
                "Role_ID", GetType(Guid), _
                "StateNewIn", GetType(Boolean), _
                "StateEditIn", GetType(Boolean), _
                "StateEditTodayIn", GetType(Boolean), _
                "StateDeleteIn", GetType(Boolean), _
                "StateDeleteTodayIn", GetType(Boolean), _
                "StateViewIn", GetType(Boolean), _
                "StateExecuteIn", GetType(Boolean), _
                "LANewIn", GetType(Boolean), _
                "LAEditIn", GetType(Boolean), _
                "LAEditTodayIn", GetType(Boolean), _
                "LADeleteIn", GetType(Boolean), _
                "LADeleteTodayIn", GetType(Boolean), _
                "LAViewIn", GetType(Boolean), _
                "LAExecuteIn", GetType(Boolean), _
                "ClinicNewIn", GetType(Boolean), _
                "ClinicEditIn", GetType(Boolean), _
                "ClinicEditTodayIn", GetType(Boolean), _
                "ClinicDeleteIn", GetType(Boolean), _
                "ClinicDeleteTodayIn", GetType(Boolean), _
                "ClinicViewIn", GetType(Boolean), _
                "ClinicExecuteIn", GetType(Boolean), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        Public Sub AddSecurityUnitPermissionRow(ByVal row As SecurityUnitPermissionRow)
            ' With EnforceConstraints on, Rows.Add checks the foreign key on Role_ID. The parent
            ' role must therefore be added first, or Role_ID must be DBNull; otherwise the add
            ' throws.
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class SecurityUnitPermissionRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            ' Permission rows are created by their table through a DataRowBuilder; Friend keeps
            ' this constructor out of reach outside the assembly.
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property Unit_ID() As Guid
            Get
                ' Unit_ID is matched to SecurityUnit.ID only by value. The dataset's relations
                ' cover Role_ID alone, so nothing checks that the unit exists, and no child-row
                ' function links units to their permission rows.
                Return Me("Unit_ID")
            End Get
            Set(ByVal value As Guid)
                Me("Unit_ID") = value
            End Set
        End Property

        Public Property Role_ID() As Guid
            Get
                Return Me("Role_ID")
            End Get
            Set(ByVal value As Guid)
                ' Setting Role_ID to a value that no role holds breaks the foreign key, and the
                ' assignment throws while constraints are enforced.
                Me("Role_ID") = value
            End Set
        End Property

        ''' <summary>
        ''' Each flag can be True, False or DBNull, and the getter throws on DBNull. Code that wants
        ''' a missing flag to mean "not granted" must test IsStateNewInNull first. For example,
        ''' after SetStateNewInNull, IsStateNewInNull returns True and reading StateNewIn throws.
        ''' </summary>
        Public Property StateNewIn() As Boolean
            Get
                Return Me("StateNewIn")
            End Get
            Set(ByVal value As Boolean)
                Me("StateNewIn") = value
            End Set
        End Property

        Public Property StateEditIn() As Boolean
            Get
                Return Me("StateEditIn")
            End Get
            Set(ByVal value As Boolean)
                Me("StateEditIn") = value
            End Set
        End Property

        Public Property StateEditTodayIn() As Boolean
            Get
                ' EditToday and Edit are separate columns, and nothing here derives one from the
                ' other. A row with StateEditTodayIn True and StateEditIn False can be stored.
                Return Me("StateEditTodayIn")
            End Get
            Set(ByVal value As Boolean)
                Me("StateEditTodayIn") = value
            End Set
        End Property

        Public Property StateDeleteIn() As Boolean
            Get
                Return Me("StateDeleteIn")
            End Get
            Set(ByVal value As Boolean)
                Me("StateDeleteIn") = value
            End Set
        End Property

        Public Property StateDeleteTodayIn() As Boolean
            Get
                ' DeleteToday is likewise independent of StateDeleteIn; neither flag is adjusted
                ' when the other changes.
                Return Me("StateDeleteTodayIn")
            End Get
            Set(ByVal value As Boolean)
                Me("StateDeleteTodayIn") = value
            End Set
        End Property

        Public Property StateViewIn() As Boolean
            Get
                Return Me("StateViewIn")
            End Get
            Set(ByVal value As Boolean)
                Me("StateViewIn") = value
            End Set
        End Property

        Public Property StateExecuteIn() As Boolean
            Get
                Return Me("StateExecuteIn")
            End Get
            Set(ByVal value As Boolean)
                Me("StateExecuteIn") = value
            End Set
        End Property

        Public Property LANewIn() As Boolean
            Get
                ' The LA group mirrors the State group column for column, with the same seven
                ' suffixes and the same null handling.
                Return Me("LANewIn")
            End Get
            Set(ByVal value As Boolean)
                Me("LANewIn") = value
            End Set
        End Property

        Public Property LAEditIn() As Boolean
            Get
                Return Me("LAEditIn")
            End Get
            Set(ByVal value As Boolean)
                Me("LAEditIn") = value
            End Set
        End Property

        Public Property LAEditTodayIn() As Boolean
            Get
                Return Me("LAEditTodayIn")
            End Get
            Set(ByVal value As Boolean)
                Me("LAEditTodayIn") = value
            End Set
        End Property

        Public Property LADeleteIn() As Boolean
            Get
                Return Me("LADeleteIn")
            End Get
            Set(ByVal value As Boolean)
                Me("LADeleteIn") = value
            End Set
        End Property

        Public Property LADeleteTodayIn() As Boolean
            Get
                Return Me("LADeleteTodayIn")
            End Get
            Set(ByVal value As Boolean)
                Me("LADeleteTodayIn") = value
            End Set
        End Property

        Public Property LAViewIn() As Boolean
            Get
                Return Me("LAViewIn")
            End Get
            Set(ByVal value As Boolean)
                Me("LAViewIn") = value
            End Set
        End Property

        Public Property LAExecuteIn() As Boolean
            Get
                Return Me("LAExecuteIn")
            End Get
            Set(ByVal value As Boolean)
                Me("LAExecuteIn") = value
            End Set
        End Property

        Public Property ClinicNewIn() As Boolean
            Get
                ' The Clinic group follows the same seven-flag pattern, and its values are
                ' independent of the State and LA groups.
                Return Me("ClinicNewIn")
            End Get
            Set(ByVal value As Boolean)
                Me("ClinicNewIn") = value
            End Set
        End Property

        Public Property ClinicEditIn() As Boolean
            Get
                Return Me("ClinicEditIn")
            End Get
            Set(ByVal value As Boolean)
                Me("ClinicEditIn") = value
            End Set
        End Property

        Public Property ClinicEditTodayIn() As Boolean
            Get
                Return Me("ClinicEditTodayIn")
            End Get
            Set(ByVal value As Boolean)
                Me("ClinicEditTodayIn") = value
            End Set
        End Property

        Public Property ClinicDeleteIn() As Boolean
            Get
                Return Me("ClinicDeleteIn")
            End Get
            Set(ByVal value As Boolean)
                Me("ClinicDeleteIn") = value
            End Set
        End Property

        Public Property ClinicDeleteTodayIn() As Boolean
            Get
                Return Me("ClinicDeleteTodayIn")
            End Get
            Set(ByVal value As Boolean)
                Me("ClinicDeleteTodayIn") = value
            End Set
        End Property

        Public Property ClinicViewIn() As Boolean
            Get
                Return Me("ClinicViewIn")
            End Get
            Set(ByVal value As Boolean)
                Me("ClinicViewIn") = value
            End Set
        End Property

        Public Property ClinicExecuteIn() As Boolean
            Get
                Return Me("ClinicExecuteIn")
            End Get
            Set(ByVal value As Boolean)
                Me("ClinicExecuteIn") = value
            End Set
        End Property

        Public Property InsertStfpID() As Guid
            Get
                ' The four audit columns have no null checks, so their getters throw if a row was
                ' stored without them.
                Return Me("InsertStfpID")
            End Get
            Set(ByVal value As Guid)
                Me("InsertStfpID") = value
            End Set
        End Property

        Public Property InsertDt() As Date
            Get
                ' InsertDt and ModifyDt are Date values and carry no UTC offset.
                Return Me("InsertDt")
            End Get
            Set(ByVal value As Date)
                Me("InsertDt") = value
            End Set
        End Property

        Public Property ModifyStfpID() As Guid
            Get
                Return Me("ModifyStfpID")
            End Get
            Set(ByVal value As Guid)
                Me("ModifyStfpID") = value
            End Set
        End Property

        Public Property ModifyDt() As Date
            Get
                Return Me("ModifyDt")
            End Get
            Set(ByVal value As Date)
                Me("ModifyDt") = value
            End Set
        End Property

        Public Function IsUnit_IDNull() As Boolean
            ' Unit_ID can be cleared with SetUnit_IDNull. Because no relation or constraint covers
            ' Unit_ID, clearing it changes nothing else in the dataset.
            Return Me.IsNull("Unit_ID")
        End Function

        Public Sub SetUnit_IDNull()
            Me("Unit_ID") = Convert.DBNull
        End Sub

        Public Function IsRole_IDNull() As Boolean
            Return Me.IsNull("Role_ID")
        End Function

        Public Sub SetRole_IDNull()
            ' Clearing Role_ID takes the row out of every role's GetSecurityUnitPermissionRows
            ' result. It also frees the row from the foreign-key check, because a
            ' ForeignKeyConstraint ignores DBNull child values.
            Me("Role_ID") = Convert.DBNull
        End Sub

        ''' <summary>
        ''' Each of the 21 flags has an Is...Null and Set...Null pair below, in the same order as
        ''' the columns.
        ''' </summary>
        Public Function IsStateNewInNull() As Boolean
            Return Me.IsNull("StateNewIn")
        End Function

        ''' <summary>
        ''' Storing DBNull is not the same as storing False. Afterwards the getter throws instead of
        ''' returning False.
        ''' </summary>
        Public Sub SetStateNewInNull()
            Me("StateNewIn") = Convert.DBNull
        End Sub

        Public Function IsStateEditInNull() As Boolean
            Return Me.IsNull("StateEditIn")
        End Function

        Public Sub SetStateEditInNull()
            Me("StateEditIn") = Convert.DBNull
        End Sub

        Public Function IsStateEditTodayInNull() As Boolean
            Return Me.IsNull("StateEditTodayIn")
        End Function

        Public Sub SetStateEditTodayInNull()
            Me("StateEditTodayIn") = Convert.DBNull
        End Sub

        Public Function IsStateDeleteInNull() As Boolean
            Return Me.IsNull("StateDeleteIn")
        End Function

        Public Sub SetStateDeleteInNull()
            Me("StateDeleteIn") = Convert.DBNull
        End Sub

        Public Function IsStateDeleteTodayInNull() As Boolean
            Return Me.IsNull("StateDeleteTodayIn")
        End Function

        Public Sub SetStateDeleteTodayInNull()
            Me("StateDeleteTodayIn") = Convert.DBNull
        End Sub

        Public Function IsStateViewInNull() As Boolean
            Return Me.IsNull("StateViewIn")
        End Function

        Public Sub SetStateViewInNull()
            Me("StateViewIn") = Convert.DBNull
        End Sub

        Public Function IsStateExecuteInNull() As Boolean
            Return Me.IsNull("StateExecuteIn")
        End Function

        Public Sub SetStateExecuteInNull()
            Me("StateExecuteIn") = Convert.DBNull
        End Sub

        Public Function IsLANewInNull() As Boolean
            ' The LA flag pairs work the same way as the State ones: Set stores Convert.DBNull,
            ' and Is tests for it.
            Return Me.IsNull("LANewIn")
        End Function

        Public Sub SetLANewInNull()
            Me("LANewIn") = Convert.DBNull
        End Sub

        Public Function IsLAEditInNull() As Boolean
            Return Me.IsNull("LAEditIn")
        End Function

        Public Sub SetLAEditInNull()
            Me("LAEditIn") = Convert.DBNull
        End Sub

        Public Function IsLAEditTodayInNull() As Boolean
            Return Me.IsNull("LAEditTodayIn")
        End Function

        Public Sub SetLAEditTodayInNull()
            Me("LAEditTodayIn") = Convert.DBNull
        End Sub

        Public Function IsLADeleteInNull() As Boolean
            Return Me.IsNull("LADeleteIn")
        End Function

        Public Sub SetLADeleteInNull()
            Me("LADeleteIn") = Convert.DBNull
        End Sub

        Public Function IsLADeleteTodayInNull() As Boolean
            Return Me.IsNull("LADeleteTodayIn")
        End Function

        Public Sub SetLADeleteTodayInNull()
            Me("LADeleteTodayIn") = Convert.DBNull
        End Sub

        Public Function IsLAViewInNull() As Boolean
            Return Me.IsNull("LAViewIn")
        End Function

        Public Sub SetLAViewInNull()
            Me("LAViewIn") = Convert.DBNull
        End Sub

        Public Function IsLAExecuteInNull() As Boolean
            Return Me.IsNull("LAExecuteIn")
        End Function

        Public Sub SetLAExecuteInNull()
            Me("LAExecuteIn") = Convert.DBNull
        End Sub

        Public Function IsClinicNewInNull() As Boolean
            ' The Clinic flag pairs repeat the same pattern.
            Return Me.IsNull("ClinicNewIn")
        End Function

        Public Sub SetClinicNewInNull()
            Me("ClinicNewIn") = Convert.DBNull
        End Sub

        Public Function IsClinicEditInNull() As Boolean
            Return Me.IsNull("ClinicEditIn")
        End Function

        Public Sub SetClinicEditInNull()
            Me("ClinicEditIn") = Convert.DBNull
        End Sub

        Public Function IsClinicEditTodayInNull() As Boolean
            Return Me.IsNull("ClinicEditTodayIn")
        End Function

        Public Sub SetClinicEditTodayInNull()
            Me("ClinicEditTodayIn") = Convert.DBNull
        End Sub

        Public Function IsClinicDeleteInNull() As Boolean
            Return Me.IsNull("ClinicDeleteIn")
        End Function

        Public Sub SetClinicDeleteInNull()
            Me("ClinicDeleteIn") = Convert.DBNull
        End Sub

        Public Function IsClinicDeleteTodayInNull() As Boolean
            Return Me.IsNull("ClinicDeleteTodayIn")
        End Function

        Public Sub SetClinicDeleteTodayInNull()
            Me("ClinicDeleteTodayIn") = Convert.DBNull
        End Sub

        Public Function IsClinicViewInNull() As Boolean
            Return Me.IsNull("ClinicViewIn")
        End Function

        Public Sub SetClinicViewInNull()
            Me("ClinicViewIn") = Convert.DBNull
        End Sub

        Public Function IsClinicExecuteInNull() As Boolean
            Return Me.IsNull("ClinicExecuteIn")
        End Function

        Public Sub SetClinicExecuteInNull()
            Me("ClinicExecuteIn") = Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Nothing relates SecurityUnit to the other tables. It gets no KeyOnID call and no typed Add
    ''' method, so rows go in through its Rows collection.
    ''' </summary>
    Public Class SecurityUnitDataTable
        Inherits TypedTable(Of SecurityUnitRow)

        Public Sub New()
            ' There are fourteen columns. Only StateIn, LAIn, ClinicIn, ParameterName and
            ' ParameterValue have null checks on the row.
            MyBase.New("SecurityUnit", _
                "ID", GetType(Guid), _
                "Name", GetType(String), _
                "BusinessServiceCd", GetType(String), _
                "TodayIn", GetType(Boolean), _
                "DisconnectedIn", GetType(Boolean), _
                "TaskIn", GetType(Boolean), _
                "StateIn", GetType(Boolean), _
                "LAIn", GetType(Boolean), _
                "ClinicIn", GetType(Boolean), _
                "DisplaySeqNr", GetType(Byte), _
                "ParameterName", GetType(String), _
                "ParameterValue", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date))
        End Sub

    End Class

    Public Class SecurityUnitRow
        Inherits DataRow

        ''' <summary>
        ''' Unit rows are created by the table through a DataRowBuilder; Friend keeps this
        ''' constructor out of reach outside the assembly.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me("Name")
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        Public Property BusinessServiceCd() As String
            Get
                Return Me("BusinessServiceCd")
            End Get
            Set(ByVal value As String)
                Me("BusinessServiceCd") = value
            End Set
        End Property

        Public Property TodayIn() As Boolean
            Get
                ' TodayIn, DisconnectedIn and TaskIn have no null checks, so their getters throw
                ' if the column holds DBNull.
                Return Me("TodayIn")
            End Get
            Set(ByVal value As Boolean)
                Me("TodayIn") = value
            End Set
        End Property

        Public Property DisconnectedIn() As Boolean
            Get
                Return Me("DisconnectedIn")
            End Get
            Set(ByVal value As Boolean)
                Me("DisconnectedIn") = value
            End Set
        End Property

        Public Property TaskIn() As Boolean
            Get
                Return Me("TaskIn")
            End Get
            Set(ByVal value As Boolean)
                Me("TaskIn") = value
            End Set
        End Property

        Public Property StateIn() As Boolean
            Get
                ' StateIn, LAIn and ClinicIn may be DBNull. Test the matching IsNull function
                ' before reading them, since DBNull is neither True nor False here.
                Return Me("StateIn")
            End Get
            Set(ByVal value As Boolean)
                Me("StateIn") = value
            End Set
        End Property

        Public Property LAIn() As Boolean
            Get
                Return Me("LAIn")
            End Get
            Set(ByVal value As Boolean)
                Me("LAIn") = value
            End Set
        End Property

        Public Property ClinicIn() As Boolean
            Get
                Return Me("ClinicIn")
            End Get
            Set(ByVal value As Boolean)
                Me("ClinicIn") = value
            End Set
        End Property

        Public Property DisplaySeqNr() As Byte
            Get
                ' DisplaySeqNr is a Byte column, so sorts on it are numeric and 10 comes after 9.
                ' Values are limited to 0 to 255.
                Return Me("DisplaySeqNr")
            End Get
            Set(ByVal value As Byte)
                Me("DisplaySeqNr") = value
            End Set
        End Property

        Public Property ParameterName() As String
            Get
                ' ParameterName and ParameterValue are separate nullable columns, and nothing here
                ' makes them be set together. A row with a name but a DBNull value can be stored.
                Return Me("ParameterName")
            End Get
            Set(ByVal value As String)
                Me("ParameterName") = value
            End Set
        End Property

        Public Property ParameterValue() As String
            Get
                Return Me("ParameterValue")
            End Get
            Set(ByVal value As String)
                Me("ParameterValue") = value
            End Set
        End Property

        Public Property InsertStfpID() As Guid
            Get
                Return Me("InsertStfpID")
            End Get
            Set(ByVal value As Guid)
                Me("InsertStfpID") = value
            End Set
        End Property

        Public Property InsertDt() As Date
            Get
                ' InsertDt is a Date with no offset. This table has no modify columns.
                Return Me("InsertDt")
            End Get
            Set(ByVal value As Date)
                Me("InsertDt") = value
            End Set
        End Property

        ''' <summary>
        ''' These are read-only null checks. Since this row type has no Set...Null methods, a column
        ''' is cleared by assigning Convert.DBNull through the indexer.
        ''' </summary>
        Public Function IsStateInNull() As Boolean
            Return Me.IsNull("StateIn")
        End Function

        Public Function IsLAInNull() As Boolean
            Return Me.IsNull("LAIn")
        End Function

        Public Function IsClinicInNull() As Boolean
            Return Me.IsNull("ClinicIn")
        End Function

        Public Function IsParameterNameNull() As Boolean
            Return Me.IsNull("ParameterName")
        End Function

        Public Function IsParameterValueNull() As Boolean
            Return Me.IsNull("ParameterValue")
        End Function

    End Class

End Class
