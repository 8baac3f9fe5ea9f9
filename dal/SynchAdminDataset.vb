''' <summary>
''' The typed DataSet of SynchAdminConvertor: sync groups with their laptops, laptop
''' initialisations and clinic links. Clinic links share the group's FFLocalAgencyID, which is not
''' unique, so that relation has no constraints.
''' </summary>
Public Class SynchAdminDataset
    Inherits DataSet

    ''' <summary>
    ''' All four tables are added before any relation, because the relations reach their columns
    ''' through the table properties. Those properties look the tables up by name and would return
    ''' Nothing for a table not yet added.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "SynchAdminDataset"
        Me.Tables.Add(New SyncGroupDataTable())
        Me.Tables.Add(New LaptopDataTable())
        Me.Tables.Add(New LaptopInitializationDataTable())
        Me.Tables.Add(New SynchClinicDataTable())
        ' With the default createConstraints, this puts a UniqueConstraint on SyncGroup.ID and a
        ' ForeignKeyConstraint on Laptop.SG_ID. While EnforceConstraints is on, adding a Laptop
        ' whose non-null SG_ID matches no SyncGroup ID is rejected, so groups must be loaded
        ' before their laptops. The default Cascade rules also apply: deleting a SyncGroup deletes
        ' its Laptop rows, and changing its ID rewrites their SG_ID.
        Me.Relations.Add("SyncGroup_Laptop", Me.SyncGroup.Columns("ID"), Me.Laptop.Columns("SG_ID"))
        ' The same rules apply one level down. A LaptopInitialization row needs its Laptop already
        ' present, and the cascade continues, so deleting a SyncGroup removes its laptops and then
        ' their initialisation rows. A full load therefore goes SyncGroup, then Laptop, then
        ' LaptopInitialization.
        Me.Relations.Add("Laptop_LaptopInitialization", Me.Laptop.Columns("ID"), Me.LaptopInitialization.Columns("LAP_ID"))
        ' GetChildRows still matches values over this relation. If groups A and B both have
        ' FFLocalAgencyID 12, each returns every SynchClinic row with 12. A clinic with agency 99
        ' and no matching group is accepted. Both columns are Short, as DataRelation requires
        ' matching types.
        Me.Relations.Add("SyncGroup_SynchClinic", Me.SyncGroup.Columns("FFLocalAgencyID"), Me.SynchClinic.Columns("FFLocalAgencyID"), createConstraints:=False)
    End Sub

    ''' <summary>
    ''' Each table property casts the table found under its name. It returns Nothing if no table of
    ''' that name was added, and the cast fails if the table is of another class.
    ''' </summary>
    Public ReadOnly Property SyncGroup() As SyncGroupDataTable
        Get
            Return CType(Me.Tables("SyncGroup"), SyncGroupDataTable)
        End Get
    End Property

    Public ReadOnly Property Laptop() As LaptopDataTable
        Get
            Return CType(Me.Tables("Laptop"), LaptopDataTable)
        End Get
    End Property

    Public ReadOnly Property LaptopInitialization() As LaptopInitializationDataTable
        Get
            Return CType(Me.Tables("LaptopInitialization"), LaptopInitializationDataTable)
        End Get
    End Property

    Public ReadOnly Property SynchClinic() As SynchClinicDataTable
        Get
            Return CType(Me.Tables("SynchClinic"), SynchClinicDataTable)
        End Get
    End Property

    Public Class SyncGroupDataTable
        Inherits TypedTable(Of SyncGroupRow)

        ''' <summary>
        ''' FFClinicID is the only SyncGroup column with an Is/Set null pair. The link to
        ''' SynchClinic goes through FFLocalAgencyID, not through this column.
        ''' </summary>
        Public Sub New()
            MyBase.New("SyncGroup", _
                "ID", GetType(Guid), _
                "FFLocalAgencyID", GetType(Short), _
                "InsertDt", GetType(Date), _
                "Status", GetType(String), _
                "GroupID", GetType(Short), _
                "FFClinicID", GetType(Integer))
            ' Whatever KeyOnID adds, the SyncGroup_Laptop relation already makes ID unique, so a
            ' second SyncGroup row with the same ID is rejected on add.
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' The row must not already belong to a table, and a repeated ID fails the unique
        ''' constraint on ID.
        ''' </summary>
        Public Sub AddSyncGroupRow(ByVal row As SyncGroupRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    ''' <summary>
    ''' Each property reads or writes a column by a string name, so a mistyped name fails only at
    ''' run time, when the indexer throws ArgumentException.
    ''' </summary>
    Public Class SyncGroupRow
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

        ''' <summary>
        ''' This column is Short, so values run from -32768 to 32767. It is the parent side of
        ''' SyncGroup_SynchClinic and need not be unique among groups.
        ''' </summary>
        Public Property FFLocalAgencyID() As Short
            Get
                Return Me("FFLocalAgencyID")
            End Get
            Set(ByVal value As Short)
                Me("FFLocalAgencyID") = value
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

        Public Property Status() As String
            Get
                Return Me("Status")
            End Get
            Set(ByVal value As String)
                Me("Status") = value
            End Set
        End Property

        Public Property GroupID() As Short
            Get
                Return Me("GroupID")
            End Get
            Set(ByVal value As Short)
                Me("GroupID") = value
            End Set
        End Property

        Public Property FFClinicID() As Integer
            Get
                Return Me("FFClinicID")
            End Get
            Set(ByVal value As Integer)
                Me("FFClinicID") = value
            End Set
        End Property

        ''' <summary>
        ''' Check this before reading FFClinicID, because its Integer getter throws
        ''' InvalidCastException on DBNull.
        ''' </summary>
        Public Function IsFFClinicIDNull() As Boolean
            Return Me.IsNull("FFClinicID")
        End Function

        Public Sub SetFFClinicIDNull()
            Me("FFClinicID") = Convert.DBNull
        End Sub

        ''' <summary>
        ''' Returns the Laptop rows whose SG_ID equals this row's ID, or an empty array when there
        ''' are none.
        ''' </summary>
        Public Function GetLaptopRows() As LaptopRow()
            Return CType(Me.GetChildRows("SyncGroup_Laptop"), LaptopRow())
        End Function

        ''' <summary>
        ''' Matches on FFLocalAgencyID alone, so every group sharing an agency gets the same clinic
        ''' rows, whatever its own FFClinicID.
        ''' </summary>
        Public Function GetSynchClinicRows() As SynchClinicRow()
            Return CType(Me.GetChildRows("SyncGroup_SynchClinic"), SynchClinicRow())
        End Function

    End Class

    Public Class LaptopDataTable
        Inherits TypedTable(Of LaptopRow)

        Public Sub New()
            ' Laptop has no Is/Set null helpers. Any column read through its property must already
            ' hold a value, because DBNull makes the getter throw InvalidCastException.
            MyBase.New("Laptop", _
                "ID", GetType(Guid), _
                "SG_ID", GetType(Guid), _
                "MSDEInstanceNm", GetType(String), _
                "Active", GetType(Integer), _
                "ScheduleOffset", GetType(Short), _
                "LocalAccntNm", GetType(String), _
                "LocalAccntID", GetType(String), _
                "LocalAccntPW", GetType(String), _
                "SAAccntPW", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "Status", GetType(String))
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' Add the parent SyncGroup first. With constraints enforced, a non-null SG_ID that matches
        ''' no SyncGroup ID makes this throw InvalidConstraintException.
        ''' </summary>
        Public Sub AddLaptopRow(ByVal row As LaptopRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class LaptopRow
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

        ''' <summary>
        ''' This is the child side of SyncGroup_Laptop. Changing the parent SyncGroup ID cascades
        ''' into this column.
        ''' </summary>
        Public Property SG_ID() As Guid
            Get
                Return Me("SG_ID")
            End Get
            Set(ByVal value As Guid)
                Me("SG_ID") = value
            End Set
        End Property

        Public Property MSDEInstanceNm() As String
            Get
                Return Me("MSDEInstanceNm")
            End Get
            Set(ByVal value As String)
                Me("MSDEInstanceNm") = value
            End Set
        End Property

        ''' <summary>
        ''' Active is stored as an Integer, not a Boolean, so any integer value is accepted.
        ''' </summary>
        Public Property Active() As Integer
            Get
                Return Me("Active")
            End Get
            Set(ByVal value As Integer)
                Me("Active") = value
            End Set
        End Property

        ''' <summary>
        ''' ScheduleOffset is a Short, limited to -32768 through 32767.
        ''' </summary>
        Public Property ScheduleOffset() As Short
            Get
                Return Me("ScheduleOffset")
            End Get
            Set(ByVal value As Short)
                Me("ScheduleOffset") = value
            End Set
        End Property

        Public Property LocalAccntNm() As String
            Get
                Return Me("LocalAccntNm")
            End Get
            Set(ByVal value As String)
                Me("LocalAccntNm") = value
            End Set
        End Property

        Public Property LocalAccntID() As String
            Get
                Return Me("LocalAccntID")
            End Get
            Set(ByVal value As String)
                Me("LocalAccntID") = value
            End Set
        End Property

        Public Property LocalAccntPW() As String
            Get
                Return Me("LocalAccntPW")
            End Get
            Set(ByVal value As String)
                Me("LocalAccntPW") = value
            End Set
        End Property

        Public Property SAAccntPW() As String
            Get
                Return Me("SAAccntPW")
            End Get
            Set(ByVal value As String)
                Me("SAAccntPW") = value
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

        Public Property Status() As String
            Get
                Return Me("Status")
            End Get
            Set(ByVal value As String)
                Me("Status") = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the LaptopInitialization rows whose LAP_ID equals this row's ID, or an empty
        ''' array when there are none.
        ''' </summary>
        Public Function GetLaptopInitializationRows() As LaptopInitializationRow()
            Return CType(Me.GetChildRows("Laptop_LaptopInitialization"), LaptopInitializationRow())
        End Function

    End Class

    Public Class LaptopInitializationDataTable
        Inherits TypedTable(Of LaptopInitializationRow)

        Public Sub New()
            ' ValidationDt, ResetKeys, EnvVariables and AuthorizationKey are the only columns here
            ' with null helpers. Every other column needs a value before its getter is used.
            MyBase.New("LaptopInitialization", _
                "ID", GetType(Guid), _
                "LAP_ID", GetType(Guid), _
                "InitialValidationKey", GetType(String), _
                "ExpireDt", GetType(Date), _
                "ValidationDt", GetType(Date), _
                "ResetKeys", GetType(Boolean), _
                "EnvVariables", GetType(String), _
                "AuthorizationKey", GetType(String), _
                "FFFamilyID", GetType(Integer), _
                "FFMemberID", GetType(Integer), _
                "FINr", GetType(Integer), _
                "FFErrorID", GetType(Integer), _
                "Status", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' While constraints are enforced, the Laptop named by LAP_ID must already be in the Laptop
        ''' table, or the add throws InvalidConstraintException.
        ''' </summary>
        Public Sub AddLaptopInitializationRow(ByVal row As LaptopInitializationRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class LaptopInitializationRow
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

        ''' <summary>
        ''' This is the child side of Laptop_LaptopInitialization. Changing the parent Laptop ID
        ''' cascades into this column.
        ''' </summary>
        Public Property LAP_ID() As Guid
            Get
                Return Me("LAP_ID")
            End Get
            Set(ByVal value As Guid)
                Me("LAP_ID") = value
            End Set
        End Property

        Public Property InitialValidationKey() As String
            Get
                Return Me("InitialValidationKey")
            End Get
            Set(ByVal value As String)
                Me("InitialValidationKey") = value
            End Set
        End Property

        Public Property ExpireDt() As Date
            Get
                Return Me("ExpireDt")
            End Get
            Set(ByVal value As Date)
                Me("ExpireDt") = value
            End Set
        End Property

        Public Property ValidationDt() As Date
            Get
                Return Me("ValidationDt")
            End Get
            Set(ByVal value As Date)
                Me("ValidationDt") = value
            End Set
        End Property

        ''' <summary>
        ''' ResetKeys has three states: True, False or DBNull. IsResetKeysNull tells the unset state
        ''' apart from False, and the getter throws in the unset state.
        ''' </summary>
        Public Property ResetKeys() As Boolean
            Get
                Return Me("ResetKeys")
            End Get
            Set(ByVal value As Boolean)
                Me("ResetKeys") = value
            End Set
        End Property

        Public Property EnvVariables() As String
            Get
                Return Me("EnvVariables")
            End Get
            Set(ByVal value As String)
                Me("EnvVariables") = value
            End Set
        End Property

        Public Property AuthorizationKey() As String
            Get
                Return Me("AuthorizationKey")
            End Get
            Set(ByVal value As String)
                Me("AuthorizationKey") = value
            End Set
        End Property

        Public Property FFFamilyID() As Integer
            Get
                Return Me("FFFamilyID")
            End Get
            Set(ByVal value As Integer)
                Me("FFFamilyID") = value
            End Set
        End Property

        Public Property FFMemberID() As Integer
            Get
                Return Me("FFMemberID")
            End Get
            Set(ByVal value As Integer)
                Me("FFMemberID") = value
            End Set
        End Property

        Public Property FINr() As Integer
            Get
                Return Me("FINr")
            End Get
            Set(ByVal value As Integer)
                Me("FINr") = value
            End Set
        End Property

        Public Property FFErrorID() As Integer
            Get
                Return Me("FFErrorID")
            End Get
            Set(ByVal value As Integer)
                Me("FFErrorID") = value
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

        ''' <summary>
        ''' ValidationDt is the nullable date here, while ExpireDt has no null check and must be set
        ''' before it is read.
        ''' </summary>
        Public Function IsValidationDtNull() As Boolean
            Return Me.IsNull("ValidationDt")
        End Function

        Public Sub SetValidationDtNull()
            Me("ValidationDt") = Convert.DBNull
        End Sub

        Public Function IsResetKeysNull() As Boolean
            Return Me.IsNull("ResetKeys")
        End Function

        Public Sub SetResetKeysNull()
            Me("ResetKeys") = Convert.DBNull
        End Sub

        Public Function IsEnvVariablesNull() As Boolean
            Return Me.IsNull("EnvVariables")
        End Function

        Public Sub SetEnvVariablesNull()
            Me("EnvVariables") = Convert.DBNull
        End Sub

        Public Function IsAuthorizationKeyNull() As Boolean
            Return Me.IsNull("AuthorizationKey")
        End Function

        Public Sub SetAuthorizationKeyNull()
            Me("AuthorizationKey") = Convert.DBNull
        End Sub

    End Class

    Public Class SynchClinicDataTable
        Inherits TypedTable(Of SynchClinicRow)

        Public Sub New()
            ' Nothing constrains SynchClinic, so its FFLocalAgencyID may name an agency that has
            ' no SyncGroup row.
            MyBase.New("SynchClinic", _
                "ID", GetType(Guid), _
                "FFClinicID", GetType(Integer), _
                "FFLocalAgencyID", GetType(Short), _
                "NDTComputerNm", GetType(String), _
                "NDTInstanceNm", GetType(String), _
                "AuthorizationKey", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date), _
                "DisconnectedClinicIn", GetType(Boolean))
            Me.KeyOnID()
        End Sub

        Public Sub AddSynchClinicRow(ByVal row As SynchClinicRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class SynchClinicRow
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

        Public Property FFClinicID() As Integer
            Get
                Return Me("FFClinicID")
            End Get
            Set(ByVal value As Integer)
                Me("FFClinicID") = value
            End Set
        End Property

        ''' <summary>
        ''' This is the child side of SyncGroup_SynchClinic. GetSynchClinicRows on a group finds
        ''' this row by this value alone.
        ''' </summary>
        Public Property FFLocalAgencyID() As Short
            Get
                Return Me("FFLocalAgencyID")
            End Get
            Set(ByVal value As Short)
                Me("FFLocalAgencyID") = value
            End Set
        End Property

        Public Property NDTComputerNm() As String
            Get
                Return Me("NDTComputerNm")
            End Get
            Set(ByVal value As String)
                Me("NDTComputerNm") = value
            End Set
        End Property

        Public Property NDTInstanceNm() As String
            Get
                Return Me("NDTInstanceNm")
            End Get
            Set(ByVal value As String)
                Me("NDTInstanceNm") = value
            End Set
        End Property

        Public Property AuthorizationKey() As String
            Get
                Return Me("AuthorizationKey")
            End Get
            Set(ByVal value As String)
                Me("AuthorizationKey") = value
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

        ''' <summary>
        ''' DisconnectedClinicIn has three states like ResetKeys: True, False or DBNull. Test it
        ''' with IsDisconnectedClinicInNull before reading.
        ''' </summary>
        Public Property DisconnectedClinicIn() As Boolean
            Get
                Return Me("DisconnectedClinicIn")
            End Get
            Set(ByVal value As Boolean)
                Me("DisconnectedClinicIn") = value
            End Set
        End Property

        Public Function IsNDTComputerNmNull() As Boolean
            Return Me.IsNull("NDTComputerNm")
        End Function

        ''' <summary>
        ''' Each Set...Null stores DBNull.Value through the indexer. After that the matching
        ''' Is...Null returns True, and the typed getter throws until a new value is set.
        ''' </summary>
        Public Sub SetNDTComputerNmNull()
            Me("NDTComputerNm") = Convert.DBNull
        End Sub

        Public Function IsNDTInstanceNmNull() As Boolean
            Return Me.IsNull("NDTInstanceNm")
        End Function

        Public Sub SetNDTInstanceNmNull()
            Me("NDTInstanceNm") = Convert.DBNull
        End Sub

        Public Function IsAuthorizationKeyNull() As Boolean
            Return Me.IsNull("AuthorizationKey")
        End Function

        Public Sub SetAuthorizationKeyNull()
            Me("AuthorizationKey") = Convert.DBNull
        End Sub

        Public Function IsDisconnectedClinicInNull() As Boolean
            Return Me.IsNull("DisconnectedClinicIn")
        End Function

        Public Sub SetDisconnectedClinicInNull()
            Me("DisconnectedClinicIn") = Convert.DBNull
        End Sub

    End Class

End Class
