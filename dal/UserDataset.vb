''' <summary>
''' The typed DataSet of UserConvertor: staff persons with their clinics, clinic staff and roles,
''' BFPC with details, and the available roles and units.
''' </summary>
Public Class UserDataset
    Inherits DataSet

    ''' <summary>
    ''' Order matters: all eight tables are added first and the six relations after them. Each
    ''' relation reaches its columns through the typed accessors, which find tables by name and
    ''' would return Nothing before the Add.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "UserDataset"
        ' StaffPerson is the parent of three relations, so it and its ID column must exist before
        ' those relations are made below.
        Me.Tables.Add(New StaffPersonDataTable())
        Me.Tables.Add(New ClinicStaffDataTable())
        Me.Tables.Add(New ClinicStaffRoleDataTable())
        Me.Tables.Add(New UserClinicsDataTable())
        Me.Tables.Add(New BFPCDataTable())
        Me.Tables.Add(New BFPCDetailDataTable())
        ' AvailableRole and AvailableRoleUnit form their own pair, joined only to each other and
        ' not to StaffPerson or the clinic tables.
        Me.Tables.Add(New AvailableRoleDataTable())
        Me.Tables.Add(New AvailableRoleUnitDataTable())
        ' With constraints on, this relation puts a unique constraint on StaffPerson.ID and a
        ' foreign key on ClinicStaff.StfP_ID whose default rules cascade. Deleting a StaffPerson
        ' row deletes its ClinicStaff rows, and changing its ID rewrites their StfP_ID. A
        ' ClinicStaff row with a non-null StfP_ID that has no parent is rejected while constraints
        ' are enforced.
        Me.Relations.Add("StaffPerson_ClinicStaff", Me.StaffPerson.Columns("ID"), Me.ClinicStaff.Columns("StfP_ID"))
        ' createConstraints False makes this a navigation link only. UserClinics rows may carry a
        ' StfP_ID with no StaffPerson row, and nothing cascades on delete, yet GetUserClinicsRows
        ' still matches children by StfP_ID.
        Me.Relations.Add("StaffPerson_UserClinics", Me.StaffPerson.Columns("ID"), Me.UserClinics.Columns("StfP_ID"), createConstraints:=False)
        ' The child column is spelled Stfp_ID, matching the BFPC table's own column. Deletes
        ' cascade from StaffPerson to BFPC, and through BFPC_BFPCDetail on to BFPCDetail.
        Me.Relations.Add("StaffPerson_BFPC", Me.StaffPerson.Columns("ID"), Me.BFPC.Columns("Stfp_ID"))
        ' Second level below StaffPerson: deleting a person cascades to ClinicStaff and then,
        ' through this relation, to the ClinicStaffRole rows whose ClnStfp_ID matches. Example: a
        ' person with two ClinicStaff rows holding three roles in all takes five child rows with
        ' them.
        Me.Relations.Add("ClinicStaff_ClinicStaffRole", Me.ClinicStaff.Columns("ID"), Me.ClinicStaffRole.Columns("ClnStfp_ID"))
        ' BFPCDetail rows hang off BFPC.ID through BFPeerCounselor_ID. A detail row naming an ID
        ' that is not in BFPC fails when added while constraints are enforced.
        Me.Relations.Add("BFPC_BFPCDetail", Me.BFPC.Columns("ID"), Me.BFPCDetail.Columns("BFPeerCounselor_ID"))
        ' AvailableRole has no primary key, so this relation is what adds the unique constraint on
        ' AvailableRole.ID. Two roles with the same ID are then rejected, but FindByID on that
        ' table still has no key to search.
        Me.Relations.Add("AvailableRole_AvailableRoleUnit", Me.AvailableRole.Columns("ID"), Me.AvailableRoleUnit.Columns("Role_ID"))
    End Sub

    Public ReadOnly Property StaffPerson() As StaffPersonDataTable
        Get
            ' Like every accessor here, this looks the table up by its name string. The name
            ' passed to the table constructor and this lookup must agree, or it returns Nothing.
            Return CType(Me.Tables("StaffPerson"), StaffPersonDataTable)
        End Get
    End Property

    Public ReadOnly Property ClinicStaff() As ClinicStaffDataTable
        Get
            Return CType(Me.Tables("ClinicStaff"), ClinicStaffDataTable)
        End Get
    End Property

    Public ReadOnly Property ClinicStaffRole() As ClinicStaffRoleDataTable
        Get
            Return CType(Me.Tables("ClinicStaffRole"), ClinicStaffRoleDataTable)
        End Get
    End Property

    Public ReadOnly Property UserClinics() As UserClinicsDataTable
        Get
            ' UserClinics takes part only in the relation created without constraints, so rows
            ' reached through this table may refer to people absent from StaffPerson.
            Return CType(Me.Tables("UserClinics"), UserClinicsDataTable)
        End Get
    End Property

    Public ReadOnly Property BFPC() As BFPCDataTable
        Get
            Return CType(Me.Tables("BFPC"), BFPCDataTable)
        End Get
    End Property

    Public ReadOnly Property BFPCDetail() As BFPCDetailDataTable
        Get
            Return CType(Me.Tables("BFPCDetail"), BFPCDetailDataTable)
        End Get
    End Property

    Public ReadOnly Property AvailableRole() As AvailableRoleDataTable
        Get
            ' Reads the same table that the constructor's last relation uses as its parent, so its
            ' rows carry the unique constraint that relation created on ID.
            Return CType(Me.Tables("AvailableRole"), AvailableRoleDataTable)
        End Get
    End Property

    Public ReadOnly Property AvailableRoleUnit() As AvailableRoleUnitDataTable
        Get
            Return CType(Me.Tables("AvailableRoleUnit"), AvailableRoleUnitDataTable)
        End Get
    End Property

    Public Class StaffPersonDataTable
        Inherits TypedTable(Of StaffPersonRow)

        Public Sub New()
            ' Twenty-seven columns as name and type pairs. InsertDt and ModifyDt are Date, but
            ' PWExpirationDt, LastLogonDt, LastPWChgDt and UpdateDt are DateTimeOffset, so
            ' comparing across the two kinds needs an explicit conversion. LogonAttemptsNr is
            ' Short and CacheNr is Byte.
            MyBase.New("StaffPerson", _
                "ID", GetType(Guid), _
                "UserID", GetType(String), _
                "FirstName", GetType(String), _
                "MiddleInitial", GetType(String), _
                "LastName", GetType(String), _
                "LastNameSuffix", GetType(String), _
                "EmailAddress", GetType(String), _
                "JobTitleCd", GetType(String), _
                "StaffTypeCd", GetType(String), _
                "EncrAppPassword", GetType(String), _
                "PWExpirationDt", GetType(DateTimeOffset), _
                "PWLockedIn", GetType(Boolean), _
                "LastLogonDt", GetType(DateTimeOffset), _
                "LogonAttemptsNr", GetType(Short), _
                "PrevPassword1", GetType(String), _
                "PrevPassword2", GetType(String), _
                "PrevPassword3", GetType(String), _
                "PWResetIn", GetType(Boolean), _
                "LastPWChgDt", GetType(DateTimeOffset), _
                "Status", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date), _
                "CacheNr", GetType(Byte), _
                "UpdateStfpId", GetType(Guid), _
                "UpdateDt", GetType(DateTimeOffset))
            ' ID is the primary key and also the parent column of three relations, so its one
            ' unique constraint serves both FindByID and those relations.
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' Adding a StaffPerson row neither adds nor checks children. ClinicStaff and BFPC rows
        ''' that point at it must come after it while constraints are enforced, because a child
        ''' added before its parent is rejected.
        ''' </summary>
        Public Sub AddStaffPersonRow(ByVal row As StaffPersonRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class StaffPersonRow
        Inherits DataRow

        ''' <summary>
        ''' Built only through TypedTable's reflective NewRowFromBuilder, which looks for a
        ''' constructor taking a single DataRowBuilder, so keep this signature.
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

        Public Property UserID() As String
            Get
                ' UserID is a String kept apart from the Guid ID. The Guid is what FindByID and
                ' every relation use, so finding a person by UserID means searching the rows.
                Return Me("UserID")
            End Get
            Set(ByVal value As String)
                Me("UserID") = value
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

        Public Property EmailAddress() As String
            Get
                Return Me("EmailAddress")
            End Get
            Set(ByVal value As String)
                Me("EmailAddress") = value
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

        Public Property StaffTypeCd() As String
            Get
                Return Me("StaffTypeCd")
            End Get
            Set(ByVal value As String)
                Me("StaffTypeCd") = value
            End Set
        End Property

        Public Property EncrAppPassword() As String
            Get
                ' EncrAppPassword has no null helpers, so a DBNull here makes this getter fail.
                ' The property stores and returns the string exactly as given.
                Return Me("EncrAppPassword")
            End Get
            Set(ByVal value As String)
                Me("EncrAppPassword") = value
            End Set
        End Property

        Public Property PWExpirationDt() As DateTimeOffset
            Get
                ' The DateTimeOffset columns keep the offset along with the time, unlike the Date
                ' columns InsertDt and ModifyDt in this same row.
                Return Me("PWExpirationDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("PWExpirationDt") = value
            End Set
        End Property

        Public Property PWLockedIn() As Boolean
            Get
                ' PWLockedIn has no null helpers while PWResetIn does. Both are Boolean, and both
                ' getters fail on DBNull.
                Return Me("PWLockedIn")
            End Get
            Set(ByVal value As Boolean)
                Me("PWLockedIn") = value
            End Set
        End Property

        Public Property LastLogonDt() As DateTimeOffset
            Get
                Return Me("LastLogonDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("LastLogonDt") = value
            End Set
        End Property

        Public Property LogonAttemptsNr() As Short
            Get
                ' A Short, so the stored count tops out at 32767. The property only stores and
                ' returns the value; nothing in this row increments or resets it.
                Return Me("LogonAttemptsNr")
            End Get
            Set(ByVal value As Short)
                Me("LogonAttemptsNr") = value
            End Set
        End Property

        Public Property PrevPassword1() As String
            Get
                ' PrevPassword1, 2 and 3 are independent String columns, each with its own null
                ' pair. Nothing in this row moves values from one to another.
                Return Me("PrevPassword1")
            End Get
            Set(ByVal value As String)
                Me("PrevPassword1") = value
            End Set
        End Property

        Public Property PrevPassword2() As String
            Get
                Return Me("PrevPassword2")
            End Get
            Set(ByVal value As String)
                Me("PrevPassword2") = value
            End Set
        End Property

        Public Property PrevPassword3() As String
            Get
                Return Me("PrevPassword3")
            End Get
            Set(ByVal value As String)
                Me("PrevPassword3") = value
            End Set
        End Property

        Public Property PWResetIn() As Boolean
            Get
                Return Me("PWResetIn")
            End Get
            Set(ByVal value As Boolean)
                Me("PWResetIn") = value
            End Set
        End Property

        Public Property LastPWChgDt() As DateTimeOffset
            Get
                Return Me("LastPWChgDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("LastPWChgDt") = value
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

        Public Property CacheNr() As Byte
            Get
                ' A Byte, so 0 to 255. Setting it from an Integer outside that range fails in the
                ' caller's conversion.
                Return Me("CacheNr")
            End Get
            Set(ByVal value As Byte)
                Me("CacheNr") = value
            End Set
        End Property

        Public Property UpdateStfpId() As Guid
            Get
                ' UpdateStfpId and UpdateDt can be made null through the helpers below, while
                ' InsertStfpID and ModifyStfpID have no such pair.
                Return Me("UpdateStfpId")
            End Get
            Set(ByVal value As Guid)
                Me("UpdateStfpId") = value
            End Set
        End Property

        Public Property UpdateDt() As DateTimeOffset
            Get
                ' UpdateDt is DateTimeOffset whereas ModifyDt is Date. Check IsUpdateDtNull before
                ' reading, since this getter fails on DBNull.
                Return Me("UpdateDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("UpdateDt") = value
            End Set
        End Property

        Public Function IsMiddleInitialNull() As Boolean
            ' Every Is...Null and Set...Null pair here works the same way: the setter stores
            ' Convert.DBNull, and the check calls DataRow.IsNull. That is the only test that does
            ' not go through the failing typed getter.
            Return Me.IsNull("MiddleInitial")
        End Function

        Public Sub SetMiddleInitialNull()
            Me("MiddleInitial") = Convert.DBNull
        End Sub

        Public Function IsLastNameSuffixNull() As Boolean
            Return Me.IsNull("LastNameSuffix")
        End Function

        Public Sub SetLastNameSuffixNull()
            Me("LastNameSuffix") = Convert.DBNull
        End Sub

        Public Function IsEmailAddressNull() As Boolean
            Return Me.IsNull("EmailAddress")
        End Function

        Public Sub SetEmailAddressNull()
            Me("EmailAddress") = Convert.DBNull
        End Sub

        Public Function IsJobTitleCdNull() As Boolean
            Return Me.IsNull("JobTitleCd")
        End Function

        Public Sub SetJobTitleCdNull()
            Me("JobTitleCd") = Convert.DBNull
        End Sub

        Public Function IsStaffTypeCdNull() As Boolean
            Return Me.IsNull("StaffTypeCd")
        End Function

        Public Sub SetStaffTypeCdNull()
            Me("StaffTypeCd") = Convert.DBNull
        End Sub

        Public Function IsPrevPassword1Null() As Boolean
            Return Me.IsNull("PrevPassword1")
        End Function

        Public Sub SetPrevPassword1Null()
            Me("PrevPassword1") = Convert.DBNull
        End Sub

        Public Function IsPrevPassword2Null() As Boolean
            Return Me.IsNull("PrevPassword2")
        End Function

        Public Sub SetPrevPassword2Null()
            Me("PrevPassword2") = Convert.DBNull
        End Sub

        Public Function IsPrevPassword3Null() As Boolean
            Return Me.IsNull("PrevPassword3")
        End Function

        Public Sub SetPrevPassword3Null()
            Me("PrevPassword3") = Convert.DBNull
        End Sub

        Public Function IsPWResetInNull() As Boolean
            ' PWResetIn may be null even though it is Boolean. IsPWResetInNull lets callers tell
            ' null apart from False, which the getter cannot do.
            Return Me.IsNull("PWResetIn")
        End Function

        Public Sub SetPWResetInNull()
            Me("PWResetIn") = Convert.DBNull
        End Sub

        Public Function IsLastPWChgDtNull() As Boolean
            ' Tells whether LastPWChgDt holds no value. In that case the DateTimeOffset getter
            ' fails, so test first.
            Return Me.IsNull("LastPWChgDt")
        End Function

        Public Sub SetLastPWChgDtNull()
            Me("LastPWChgDt") = Convert.DBNull
        End Sub

        Public Function IsUpdateStfpIdNull() As Boolean
            Return Me.IsNull("UpdateStfpId")
        End Function

        Public Sub SetUpdateStfpIdNull()
            Me("UpdateStfpId") = Convert.DBNull
        End Sub

        Public Function IsUpdateDtNull() As Boolean
            Return Me.IsNull("UpdateDt")
        End Function

        Public Sub SetUpdateDtNull()
            Me("UpdateDt") = Convert.DBNull
        End Sub

        Public Function GetClinicStaffRows() As ClinicStaffRow()
            ' Children are the ClinicStaff rows whose StfP_ID equals this row's ID. The result is
            ' an empty array, not Nothing, when there are none, and the cast holds because the
            ' child table reports ClinicStaffRow as its row type.
            Return CType(Me.GetChildRows("StaffPerson_ClinicStaff"), ClinicStaffRow())
        End Function

        Public Function GetUserClinicsRows() As UserClinicsRow()
            ' Goes through the relation built without constraints, so it finds the UserClinics
            ' rows whose StfP_ID equals this ID even though orphan rows could exist in that table.
            ' Rows for other people never appear here.
            Return CType(Me.GetChildRows("StaffPerson_UserClinics"), UserClinicsRow())
        End Function

        Public Function GetBFPCRows() As BFPCRow()
            ' BFPC children are matched on Stfp_ID. Deleting this StaffPerson row deletes the rows
            ' returned here, and their BFPCDetail rows with them.
            Return CType(Me.GetChildRows("StaffPerson_BFPC"), BFPCRow())
        End Function

    End Class

    Public Class ClinicStaffDataTable
        Inherits TypedTable(Of ClinicStaffRow)

        Public Sub New()
            ' ClinicStaff links a clinic by Cln_ID and a person by StfP_ID. Only StfP_ID takes
            ' part in a relation in this set, so Cln_ID values are not checked against any table.
            MyBase.New("ClinicStaff", _
                "ID", GetType(Guid), _
                "Cln_ID", GetType(Guid), _
                "StfP_ID", GetType(Guid), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date))
            ' ID is both the key FindByID searches and the parent column for ClinicStaffRole.
            Me.KeyOnID()
        End Sub

        Public Sub AddClinicStaffRow(ByVal row As ClinicStaffRow)
            ' The matching StaffPerson row must be added before this one. A StfP_ID with no parent
            ' throws at this call while constraints are enforced.
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class ClinicStaffRow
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

        Public Property Cln_ID() As Guid
            Get
                Return Me("Cln_ID")
            End Get
            Set(ByVal value As Guid)
                Me("Cln_ID") = value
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

        Public Function GetClinicStaffRoleRows() As ClinicStaffRoleRow()
            ' Returns the roles whose ClnStfp_ID equals this row's ID, as an empty array when
            ' there are none. They are deleted along with this row through the cascading key.
            Return CType(Me.GetChildRows("ClinicStaff_ClinicStaffRole"), ClinicStaffRoleRow())
        End Function

    End Class

    Public Class ClinicStaffRoleDataTable
        Inherits TypedTable(Of ClinicStaffRoleRow)

        Public Sub New()
            ' Role_ID is a Guid, but no relation in this set joins it to AvailableRole, so a role
            ' row may name an ID that AvailableRole does not hold.
            MyBase.New("ClinicStaffRole", _
                "ID", GetType(Guid), _
                "ClnStfp_ID", GetType(Guid), _
                "Role_ID", GetType(Guid), _
                "Status", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        Public Sub AddClinicStaffRoleRow(ByVal row As ClinicStaffRoleRow)
            ' Its ClinicStaff parent, matched on ClnStfp_ID, must already be in ClinicStaff while
            ' constraints are enforced.
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class ClinicStaffRoleRow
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

        Public Property ClnStfp_ID() As Guid
            Get
                Return Me("ClnStfp_ID")
            End Get
            Set(ByVal value As Guid)
                Me("ClnStfp_ID") = value
            End Set
        End Property

        Public Property Role_ID() As Guid
            Get
                Return Me("Role_ID")
            End Get
            Set(ByVal value As Guid)
                Me("Role_ID") = value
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

    End Class

    Public Class UserClinicsDataTable
        Inherits TypedTable(Of UserClinicsRow)

        Public Sub New()
            ' There is no KeyOnID call here, so UserClinics has no primary key. FindByID on this
            ' table throws MissingPrimaryKeyException, and ID values are not required to be
            ' unique.
            MyBase.New("UserClinics", _
                "ID", GetType(Guid), _
                "LA_ID", GetType(Guid), _
                "FFClinicID", GetType(Integer), _
                "FFLocalAgencyID", GetType(Short), _
                "Name", GetType(String), _
                "StatusEffectiveDt", GetType(DateTimeOffset), _
                "StatusEndDt", GetType(DateTimeOffset), _
                "StfP_ID", GetType(Guid))
        End Sub

    End Class

    Public Class UserClinicsRow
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
                ' FFClinicID is Integer and FFLocalAgencyID is Short, the same types as the
                ' columns of the same names in LaptopDiffgram.
                Return Me("FFClinicID")
            End Get
            Set(ByVal value As Integer)
                Me("FFClinicID") = value
            End Set
        End Property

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
                Return Me("Name")
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        Public Property StatusEffectiveDt() As DateTimeOffset
            Get
                ' StatusEffectiveDt has no null helper, so a DBNull in it fails here on read.
                Return Me("StatusEffectiveDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("StatusEffectiveDt") = value
            End Set
        End Property

        Public Property StatusEndDt() As DateTimeOffset
            Get
                Return Me("StatusEndDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("StatusEndDt") = value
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

        Public Function IsStatusEndDtNull() As Boolean
            ' Check this before reading StatusEndDt, because the DateTimeOffset getter fails when
            ' the column holds DBNull.
            Return Me.IsNull("StatusEndDt")
        End Function

    End Class

    Public Class BFPCDataTable
        Inherits TypedTable(Of BFPCRow)

        Public Sub New()
            ' Nineteen columns as name and type pairs. Area codes, phone numbers and zip codes are
            ' Strings, so leading zeros are kept. Stfp_ID is the child column of StaffPerson_BFPC.
            MyBase.New("BFPC", _
                "ID", GetType(Guid), _
                "Stfp_ID", GetType(Guid), _
                "RecordedDt", GetType(DateTimeOffset), _
                "LanguageCd", GetType(String), _
                "EducationLevelCd", GetType(String), _
                "BreastFeedingEdCd", GetType(String), _
                "PrimaryAreaCode", GetType(String), _
                "PrimaryPhoneNr", GetType(String), _
                "PrimaryPhoneTypeCd", GetType(String), _
                "AlternateAreaCode", GetType(String), _
                "AlternatePhoneNr", GetType(String), _
                "AlternatePhoneTypeCd", GetType(String), _
                "City", GetType(String), _
                "ZipCode", GetType(String), _
                "Notes", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date))
            ' The primary key on ID also serves as the parent column for BFPC_BFPCDetail.
            Me.KeyOnID()
        End Sub

        Public Sub AddBFPCRow(ByVal row As BFPCRow)
            ' When Stfp_ID is set, its StaffPerson row must already be present, because the
            ' foreign key is checked on add.
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class BFPCRow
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

        Public Property Stfp_ID() As Guid
            Get
                Return Me("Stfp_ID")
            End Get
            Set(ByVal value As Guid)
                Me("Stfp_ID") = value
            End Set
        End Property

        Public Property RecordedDt() As DateTimeOffset
            Get
                ' RecordedDt and ZipCode have no null helpers, unlike the other contact columns,
                ' so a DBNull in either fails on read.
                Return Me("RecordedDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("RecordedDt") = value
            End Set
        End Property

        Public Property LanguageCd() As String
            Get
                Return Me("LanguageCd")
            End Get
            Set(ByVal value As String)
                Me("LanguageCd") = value
            End Set
        End Property

        Public Property EducationLevelCd() As String
            Get
                Return Me("EducationLevelCd")
            End Get
            Set(ByVal value As String)
                Me("EducationLevelCd") = value
            End Set
        End Property

        Public Property BreastFeedingEdCd() As String
            Get
                Return Me("BreastFeedingEdCd")
            End Get
            Set(ByVal value As String)
                Me("BreastFeedingEdCd") = value
            End Set
        End Property

        Public Property PrimaryAreaCode() As String
            Get
                Return Me("PrimaryAreaCode")
            End Get
            Set(ByVal value As String)
                Me("PrimaryAreaCode") = value
            End Set
        End Property

        Public Property PrimaryPhoneNr() As String
            Get
                Return Me("PrimaryPhoneNr")
            End Get
            Set(ByVal value As String)
                Me("PrimaryPhoneNr") = value
            End Set
        End Property

        Public Property PrimaryPhoneTypeCd() As String
            Get
                Return Me("PrimaryPhoneTypeCd")
            End Get
            Set(ByVal value As String)
                Me("PrimaryPhoneTypeCd") = value
            End Set
        End Property

        Public Property AlternateAreaCode() As String
            Get
                Return Me("AlternateAreaCode")
            End Get
            Set(ByVal value As String)
                Me("AlternateAreaCode") = value
            End Set
        End Property

        Public Property AlternatePhoneNr() As String
            Get
                Return Me("AlternatePhoneNr")
            End Get
            Set(ByVal value As String)
                Me("AlternatePhoneNr") = value
            End Set
        End Property

        Public Property AlternatePhoneTypeCd() As String
            Get
                Return Me("AlternatePhoneTypeCd")
            End Get
            Set(ByVal value As String)
                Me("AlternatePhoneTypeCd") = value
            End Set
        End Property

        Public Property City() As String
            Get
                Return Me("City")
            End Get
            Set(ByVal value As String)
                Me("City") = value
            End Set
        End Property

        Public Property ZipCode() As String
            Get
                Return Me("ZipCode")
            End Get
            Set(ByVal value As String)
                Me("ZipCode") = value
            End Set
        End Property

        Public Property Notes() As String
            Get
                Return Me("Notes")
            End Get
            Set(ByVal value As String)
                Me("Notes") = value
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

        Public Function IsLanguageCdNull() As Boolean
            Return Me.IsNull("LanguageCd")
        End Function

        Public Sub SetLanguageCdNull()
            Me("LanguageCd") = Convert.DBNull
        End Sub

        Public Function IsEducationLevelCdNull() As Boolean
            Return Me.IsNull("EducationLevelCd")
        End Function

        Public Sub SetEducationLevelCdNull()
            Me("EducationLevelCd") = Convert.DBNull
        End Sub

        Public Function IsBreastFeedingEdCdNull() As Boolean
            Return Me.IsNull("BreastFeedingEdCd")
        End Function

        Public Sub SetBreastFeedingEdCdNull()
            Me("BreastFeedingEdCd") = Convert.DBNull
        End Sub

        Public Function IsPrimaryAreaCodeNull() As Boolean
            Return Me.IsNull("PrimaryAreaCode")
        End Function

        Public Sub SetPrimaryAreaCodeNull()
            Me("PrimaryAreaCode") = Convert.DBNull
        End Sub

        Public Function IsPrimaryPhoneNrNull() As Boolean
            Return Me.IsNull("PrimaryPhoneNr")
        End Function

        Public Sub SetPrimaryPhoneNrNull()
            Me("PrimaryPhoneNr") = Convert.DBNull
        End Sub

        Public Function IsPrimaryPhoneTypeCdNull() As Boolean
            Return Me.IsNull("PrimaryPhoneTypeCd")
        End Function

        Public Sub SetPrimaryPhoneTypeCdNull()
            Me("PrimaryPhoneTypeCd") = Convert.DBNull
        End Sub

        Public Function IsAlternateAreaCodeNull() As Boolean
            Return Me.IsNull("AlternateAreaCode")
        End Function

        Public Sub SetAlternateAreaCodeNull()
            Me("AlternateAreaCode") = Convert.DBNull
        End Sub

        Public Function IsAlternatePhoneNrNull() As Boolean
            Return Me.IsNull("AlternatePhoneNr")
        End Function

        Public Sub SetAlternatePhoneNrNull()
            Me("AlternatePhoneNr") = Convert.DBNull
        End Sub

        Public Function IsAlternatePhoneTypeCdNull() As Boolean
            Return Me.IsNull("AlternatePhoneTypeCd")
        End Function

        Public Sub SetAlternatePhoneTypeCdNull()
            Me("AlternatePhoneTypeCd") = Convert.DBNull
        End Sub

        Public Function IsCityNull() As Boolean
            Return Me.IsNull("City")
        End Function

        Public Sub SetCityNull()
            Me("City") = Convert.DBNull
        End Sub

        Public Function IsNotesNull() As Boolean
            ' Notes can be null; check here before reading it, because the String getter fails on
            ' DBNull like the rest.
            Return Me.IsNull("Notes")
        End Function

        Public Sub SetNotesNull()
            Me("Notes") = Convert.DBNull
        End Sub

        Public Function GetBFPCDetailRows() As BFPCDetailRow()
            ' Returns the detail rows whose BFPeerCounselor_ID equals this ID, as an empty array
            ' when there are none. Deleting this BFPC row deletes them through the cascading key.
            Return CType(Me.GetChildRows("BFPC_BFPCDetail"), BFPCDetailRow())
        End Function

    End Class

    Public Class BFPCDetailDataTable
        Inherits TypedTable(Of BFPCDetailRow)

        Public Sub New()
            ' EffectiveDt and DeactivationDt are DateTimeOffset and can be made null through the
            ' helpers below, while InsertDt and ModifyDt are Date with no such pair.
            MyBase.New("BFPCDetail", _
                "ID", GetType(Guid), _
                "BFPeerCounselor_ID", GetType(Guid), _
                "EffectiveDt", GetType(DateTimeOffset), _
                "DeactivationDt", GetType(DateTimeOffset), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        Public Sub AddBFPCDetailRow(ByVal row As BFPCDetailRow)
            ' The BFPC parent must be added before its details while constraints are enforced.
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class BFPCDetailRow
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

        Public Property BFPeerCounselor_ID() As Guid
            Get
                Return Me("BFPeerCounselor_ID")
            End Get
            Set(ByVal value As Guid)
                Me("BFPeerCounselor_ID") = value
            End Set
        End Property

        Public Property EffectiveDt() As DateTimeOffset
            Get
                Return Me("EffectiveDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("EffectiveDt") = value
            End Set
        End Property

        Public Property DeactivationDt() As DateTimeOffset
            Get
                Return Me("DeactivationDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("DeactivationDt") = value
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

        Public Function IsEffectiveDtNull() As Boolean
            Return Me.IsNull("EffectiveDt")
        End Function

        Public Sub SetEffectiveDtNull()
            Me("EffectiveDt") = Convert.DBNull
        End Sub

        Public Function IsDeactivationDtNull() As Boolean
            ' The DeactivationDt getter fails when the column holds DBNull, so test here before
            ' reading it.
            Return Me.IsNull("DeactivationDt")
        End Function

        Public Sub SetDeactivationDtNull()
            Me("DeactivationDt") = Convert.DBNull
        End Sub

    End Class

    Public Class AvailableRoleDataTable
        Inherits TypedTable(Of AvailableRoleRow)

        Public Sub New()
            ' Only ID and Name, and no KeyOnID, so FindByID here throws
            ' MissingPrimaryKeyException. The AvailableRole_AvailableRoleUnit relation still makes
            ' ID unique.
            MyBase.New("AvailableRole", _
                "ID", GetType(Guid), _
                "Name", GetType(String))
        End Sub

    End Class

    Public Class AvailableRoleRow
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

        Public Property Name() As String
            Get
                Return Me("Name")
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        Public Function GetAvailableRoleUnitRows() As AvailableRoleUnitRow()
            ' Returns the units whose Role_ID equals this row's ID, empty when there are none.
            ' Deleting the role deletes them through the cascading key.
            Return CType(Me.GetChildRows("AvailableRole_AvailableRoleUnit"), AvailableRoleUnitRow())
        End Function

    End Class

    Public Class AvailableRoleUnitDataTable
        Inherits TypedTable(Of AvailableRoleUnitRow)

        Public Sub New()
            ' There is no ID column, so this table has no key of its own and FindByID cannot be
            ' used. The same Role_ID and Unit_ID pair may appear more than once.
            MyBase.New("AvailableRoleUnit", _
                "Role_ID", GetType(Guid), _
                "Unit_ID", GetType(Guid), _
                "BusinessServiceCd", GetType(String))
        End Sub

    End Class

    Public Class AvailableRoleUnitRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Role_ID() As Guid
            Get
                ' Role_ID is the child side of the relation, so it must match an AvailableRole ID
                ' already in the set when the row is added while constraints are enforced.
                Return Me("Role_ID")
            End Get
            Set(ByVal value As Guid)
                Me("Role_ID") = value
            End Set
        End Property

        Public Property Unit_ID() As Guid
            Get
                Return Me("Unit_ID")
            End Get
            Set(ByVal value As Guid)
                Me("Unit_ID") = value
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

    End Class

End Class
