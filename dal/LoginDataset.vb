''' <summary>
''' The typed DataSet of LoginConvertor: a person's clinics, their roles and the roles' unit
''' permissions.
''' </summary>
Public Class LoginDataset
    Inherits DataSet

    Public Sub New()
        ' DataSetName is the root element name used when the set is read or written as XML.
        Me.DataSetName = "LoginDataset"
        ' The tables are added before the relations below because the relations reach the columns
        ' through the StaffClinics, StaffRoles and StaffRoleUnitPermissions properties. Those
        ' properties look tables up by name, so a table that is not yet present gives Nothing and
        ' fails on .Columns.
        Me.Tables.Add(New StaffClinicsDataTable())
        Me.Tables.Add(New StaffRolesDataTable())
        Me.Tables.Add(New StaffRoleUnitPermissionsDataTable())
        ' This overload creates constraints: a unique constraint on StaffClinics.ID and a foreign
        ' key on StaffRoles.ClnStfp_ID. While EnforceConstraints is on, a second clinic row with
        ' the same ID is rejected, and so is a StaffRoles row whose ClnStfp_ID matches no clinic
        ' row. Clinic rows must therefore be loaded before role rows, and deleting a clinic row
        ' cascades to its role rows under the foreign key's default rule.
        Me.Relations.Add("StaffClinics_StaffRoles", Me.StaffClinics.Columns("ID"), Me.StaffRoles.Columns("ClnStfp_ID"))
        ' Because createConstraints is False, StaffRoles.Role_ID need not be unique, and
        ' permission rows may carry a Role_ID that has no role row. Suppose role R at clinic A and
        ' role R at clinic B are two StaffRoles rows. A permission row with Role_ID R is then a
        ' child of both and is returned for each.
        Me.Relations.Add("StaffRoles_StaffRoleUnitPermissions", Me.StaffRoles.Columns("Role_ID"), Me.StaffRoleUnitPermissions.Columns("Role_ID"), createConstraints:=False)
    End Sub

    Public ReadOnly Property StaffClinics() As StaffClinicsDataTable
        Get
            ' The key must equal the name given in StaffClinicsDataTable's constructor; a mismatch
            ' gives Nothing rather than an error.
            Return CType(Me.Tables("StaffClinics"), StaffClinicsDataTable)
        End Get
    End Property

    Public ReadOnly Property StaffRoles() As StaffRolesDataTable
        Get
            Return CType(Me.Tables("StaffRoles"), StaffRolesDataTable)
        End Get
    End Property

    Public ReadOnly Property StaffRoleUnitPermissions() As StaffRoleUnitPermissionsDataTable
        Get
            ' If this name differed from the constructor's, the second relation in the DataSet
            ' constructor would fail when it reaches .Columns.
            Return CType(Me.Tables("StaffRoleUnitPermissions"), StaffRoleUnitPermissionsDataTable)
        End Get
    End Property

    Public Class StaffClinicsDataTable
        Inherits TypedTable(Of StaffClinicsRow)

        Public Sub New()
            ' Nine name/type pairs follow the table name. These names must match, letter for
            ' letter, the strings each StaffClinicsRow property indexes by and the ID column used
            ' by the StaffClinics_StaffRoles relation.
            MyBase.New("StaffClinics", _
                "ID", GetType(Guid), _
                "LA_ID", GetType(Guid), _
                "FFClinicID", GetType(Integer), _
                "FFLocalAgencyID", GetType(Short), _
                "Name", GetType(String), _
                "StfP_ID", GetType(Guid), _
                "Status", GetType(String), _
                "Cln_ID", GetType(Guid), _
                "LocalAgencyName", GetType(String))
        End Sub

    End Class

    Public Class StaffClinicsRow
        Inherits DataRow

        ''' <summary>
        ''' The constructor is Friend and takes a DataRowBuilder, so rows are produced by the table
        ''' through NewRow or loading and are not created directly by callers.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                ' The indexer yields Object, which is converted to Guid on return; a DBNull value
                ' makes the conversion throw InvalidCastException, and this column has no null
                ' test.
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property LA_ID() As Guid
            Get
                Return Me("LA_ID")
            End Get
            Set(ByVal value As Guid)
                Me("LA_ID") = value
            End Set
        End Property

        Public Property FFClinicID() As Integer
            Get
                ' Integer column: values run from -2147483648 to 2147483647, and the setter's
                ' Integer parameter keeps writes within that range.
                Return Me("FFClinicID")
            End Get
            Set(ByVal value As Integer)
                Me("FFClinicID") = value
            End Set
        End Property

        ''' <summary>
        ''' Short column: a value such as 40000 cannot be passed to the setter because it exceeds
        ''' 32767.
        ''' </summary>
        Public Property FFLocalAgencyID() As Short
            Get
                Return Me("FFLocalAgencyID")
            End Get
            Set(ByVal value As Short)
                Me("FFLocalAgencyID") = value
            End Set
        End Property

        Public Property Name() As String
            Get
                ' Reading Name when it holds DBNull throws InvalidCastException in the String
                ' conversion, as the other typed getters do.
                Return Me("Name")
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        Public Property StfP_ID() As Guid
            Get
                Return Me("StfP_ID")
            End Get
            Set(ByVal value As Guid)
                Me("StfP_ID") = value
            End Set
        End Property

        Public Property Status() As String
            Get
                ' Status is the only column in this row with a null test; call IsStatusNull first,
                ' because this getter throws on DBNull.
                Return Me("Status")
            End Get
            Set(ByVal value As String)
                Me("Status") = value
            End Set
        End Property

        Public Property Cln_ID() As Guid
            Get
                Return Me("Cln_ID")
            End Get
            Set(ByVal value As Guid)
                Me("Cln_ID") = value
            End Set
        End Property

        Public Property LocalAgencyName() As String
            Get
                Return Me("LocalAgencyName")
            End Get
            Set(ByVal value As String)
                Me("LocalAgencyName") = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True when Status holds DBNull, which the Status getter cannot convert.
        ''' </summary>
        Public Function IsStatusNull() As Boolean
            Return Me.IsNull("Status")
        End Function

        ''' <summary>
        ''' Follows the StaffClinics_StaffRoles relation: the result is every StaffRoles row whose
        ''' ClnStfp_ID equals this row's ID, or an empty array when there are none.
        ''' </summary>
        Public Function GetStaffRolesRows() As StaffRolesRow()
            ' GetChildRows returns DataRow(), and the CType to StaffRolesRow() succeeds only when
            ' the returned array's element type is StaffRolesRow.
            Return CType(Me.GetChildRows("StaffClinics_StaffRoles"), StaffRolesRow())
        End Function

    End Class

    Public Class StaffRolesDataTable
        Inherits TypedTable(Of StaffRolesRow)

        Public Sub New()
            ' ClnStfp_ID is the child side of StaffClinics_StaffRoles and Role_ID is the parent
            ' side of StaffRoles_StaffRoleUnitPermissions, so both names must stay in step with
            ' the relation definitions in the DataSet constructor.
            MyBase.New("StaffRoles", _
                "ClnStfp_ID", GetType(Guid), _
                "ID", GetType(Guid), _
                "Role_ID", GetType(Guid), _
                "Name", GetType(String))
        End Sub

    End Class

    Public Class StaffRolesRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Setting ClnStfp_ID to a value with no matching clinic ID breaks the foreign key and
        ''' throws while constraints are enforced. A valid new value moves the row into another
        ''' clinic's GetStaffRolesRows result.
        ''' </summary>
        Public Property ClnStfp_ID() As Guid
            Get
                Return Me("ClnStfp_ID")
            End Get
            Set(ByVal value As Guid)
                Me("ClnStfp_ID") = value
            End Set
        End Property

        ''' <summary>
        ''' Neither relation uses this ID; roles are linked to permissions by Role_ID instead.
        ''' </summary>
        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        ''' <summary>
        ''' Changing Role_ID changes which permission rows GetStaffRoleUnitPermissionsRows returns,
        ''' and no constraint stops it from matching no permissions at all.
        ''' </summary>
        Public Property Role_ID() As Guid
            Get
                Return Me("Role_ID")
            End Get
            Set(ByVal value As Guid)
                Me("Role_ID") = value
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

        ''' <summary>
        ''' Returns every StaffRoleUnitPermissions row whose Role_ID equals this row's Role_ID,
        ''' including rows also returned for other StaffRoles rows with the same Role_ID; the array
        ''' is empty when none match.
        ''' </summary>
        Public Function GetStaffRoleUnitPermissionsRows() As StaffRoleUnitPermissionsRow()
            Return CType(Me.GetChildRows("StaffRoles_StaffRoleUnitPermissions"), StaffRoleUnitPermissionsRow())
        End Function

    End Class

    Public Class StaffRoleUnitPermissionsDataTable
        Inherits TypedTable(Of StaffRoleUnitPermissionsRow)

        Public Sub New()
            ' Thirty-two columns follow. First come the identifiers, Name and BusinessServiceCd,
            ' then the flags TodayIn, DisconnectedIn and TaskIn, then StateIn, LAIn and ClinicIn.
            ' Last come seven flags (New, Edit, EditToday, Delete, DeleteToday, View, Execute) for
            ' each of State, LA and Clinic. Role_ID is the child side of the
            ' StaffRoles_StaffRoleUnitPermissions relation.
            MyBase.New("StaffRoleUnitPermissions", _
                "ID", GetType(Guid), _
                "Unit_ID", GetType(Guid), _
                "Role_ID", GetType(Guid), _
                "Name", GetType(String), _
                "BusinessServiceCd", GetType(String), _
                "TodayIn", GetType(Boolean), _
                "DisconnectedIn", GetType(Boolean), _
                "TaskIn", GetType(Boolean), _
                "StateIn", GetType(Boolean), _
                "LAIn", GetType(Boolean), _
                "ClinicIn", GetType(Boolean), _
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
                "ClinicExecuteIn", GetType(Boolean))
        End Sub

    End Class

    Public Class StaffRoleUnitPermissionsRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' ID has no null test; reading it when it holds DBNull throws during the Guid conversion.
        ''' </summary>
        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        ''' <summary>
        ''' Unit_ID may hold DBNull, so test IsUnit_IDNull before reading it, because the Guid
        ''' conversion throws on DBNull.
        ''' </summary>
        Public Property Unit_ID() As Guid
            Get
                Return Me("Unit_ID")
            End Get
            Set(ByVal value As Guid)
                Me("Unit_ID") = value
            End Set
        End Property

        ''' <summary>
        ''' Role_ID joins this row to StaffRoles rows; a permission row with a DBNull Role_ID is
        ''' returned by no role's GetStaffRoleUnitPermissionsRows.
        ''' </summary>
        Public Property Role_ID() As Guid
            Get
                Return Me("Role_ID")
            End Get
            Set(ByVal value As Guid)
                Me("Role_ID") = value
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

        ''' <summary>
        ''' BusinessServiceCd has no null test in this class, and the String getter throws on
        ''' DBNull.
        ''' </summary>
        Public Property BusinessServiceCd() As String
            Get
                Return Me("BusinessServiceCd")
            End Get
            Set(ByVal value As String)
                Me("BusinessServiceCd") = value
            End Set
        End Property

        ''' <summary>
        ''' TodayIn, DisconnectedIn and TaskIn have no null tests here, so their getters assume a
        ''' True or False value is stored.
        ''' </summary>
        Public Property TodayIn() As Boolean
            Get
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

        ''' <summary>
        ''' The Boolean conversion throws on DBNull, so pair this getter with IsStateInNull, and
        ''' likewise each State, LA and Clinic flag with its own IsNull function.
        ''' </summary>
        Public Property StateIn() As Boolean
            Get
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

        ''' <summary>
        ''' The State flags run New, Edit, EditToday, Delete, DeleteToday, View and Execute; the LA
        ''' and Clinic groups below repeat the same seven names under their own prefix.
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

        ''' <summary>
        ''' The Clinic group holds the same seven flags as State and LA; each getter throws on
        ''' DBNull and is tested by its matching IsClinic…InNull function.
        ''' </summary>
        Public Property ClinicNewIn() As Boolean
            Get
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

        ''' <summary>
        ''' Null tests exist for Unit_ID, Role_ID and the twenty-four State, LA and Clinic flags,
        ''' and each reports whether the named column holds DBNull.
        ''' </summary>
        Public Function IsUnit_IDNull() As Boolean
            Return Me.IsNull("Unit_ID")
        End Function

        ''' <summary>
        ''' This returns True for a permission row that no StaffRoles row can claim as a child,
        ''' since a DBNull Role_ID matches no parent.
        ''' </summary>
        Public Function IsRole_IDNull() As Boolean
            Return Me.IsNull("Role_ID")
        End Function

        Public Function IsStateInNull() As Boolean
            Return Me.IsNull("StateIn")
        End Function

        Public Function IsLAInNull() As Boolean
            Return Me.IsNull("LAIn")
        End Function

        Public Function IsClinicInNull() As Boolean
            Return Me.IsNull("ClinicIn")
        End Function

        Public Function IsStateNewInNull() As Boolean
            Return Me.IsNull("StateNewIn")
        End Function

        Public Function IsStateEditInNull() As Boolean
            Return Me.IsNull("StateEditIn")
        End Function

        Public Function IsStateEditTodayInNull() As Boolean
            Return Me.IsNull("StateEditTodayIn")
        End Function

        Public Function IsStateDeleteInNull() As Boolean
            Return Me.IsNull("StateDeleteIn")
        End Function

        Public Function IsStateDeleteTodayInNull() As Boolean
            Return Me.IsNull("StateDeleteTodayIn")
        End Function

        Public Function IsStateViewInNull() As Boolean
            Return Me.IsNull("StateViewIn")
        End Function

        Public Function IsStateExecuteInNull() As Boolean
            Return Me.IsNull("StateExecuteIn")
        End Function

        ''' <summary>
        ''' This follows the same pattern as the State group: each test calls IsNull on the exact
        ''' column name. Renaming a column therefore means editing the table constructor, the
        ''' property and this test together.
        ''' </summary>
        Public Function IsLANewInNull() As Boolean
            Return Me.IsNull("LANewIn")
        End Function

        Public Function IsLAEditInNull() As Boolean
            Return Me.IsNull("LAEditIn")
        End Function

        Public Function IsLAEditTodayInNull() As Boolean
            Return Me.IsNull("LAEditTodayIn")
        End Function

        Public Function IsLADeleteInNull() As Boolean
            Return Me.IsNull("LADeleteIn")
        End Function

        Public Function IsLADeleteTodayInNull() As Boolean
            Return Me.IsNull("LADeleteTodayIn")
        End Function

        Public Function IsLAViewInNull() As Boolean
            Return Me.IsNull("LAViewIn")
        End Function

        Public Function IsLAExecuteInNull() As Boolean
            Return Me.IsNull("LAExecuteIn")
        End Function

        Public Function IsClinicNewInNull() As Boolean
            Return Me.IsNull("ClinicNewIn")
        End Function

        Public Function IsClinicEditInNull() As Boolean
            Return Me.IsNull("ClinicEditIn")
        End Function

        Public Function IsClinicEditTodayInNull() As Boolean
            Return Me.IsNull("ClinicEditTodayIn")
        End Function

        Public Function IsClinicDeleteInNull() As Boolean
            Return Me.IsNull("ClinicDeleteIn")
        End Function

        Public Function IsClinicDeleteTodayInNull() As Boolean
            Return Me.IsNull("ClinicDeleteTodayIn")
        End Function

        Public Function IsClinicViewInNull() As Boolean
            Return Me.IsNull("ClinicViewIn")
        End Function

        Public Function IsClinicExecuteInNull() As Boolean
            Return Me.IsNull("ClinicExecuteIn")
        End Function

    End Class

End Class
