''' <summary>
''' The typed DataSet of ClinicConvertor: clinics and their family clinics.
''' </summary>
Public Class ClinicsDataset
    Inherits DataSet

    ''' <summary>
    ''' Both tables are added before the relation. The relation step reaches them through the
    ''' name-based properties, which return Nothing until the tables exist.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "ClinicsDataset"
        Me.Tables.Add(New ClinicDataTable())
        ' FamilyClinic must be present before the relation is built, because its Cln_ID column is
        ' the child side.
        Me.Tables.Add(New FamilyClinicDataTable())
        ' Adding a relation this way also creates a unique constraint on Clinic.ID and a foreign
        ' key on FamilyClinic.Cln_ID, and that foreign key cascades deletes and updates. For
        ' example, deleting the Clinic row with ID G also deletes every FamilyClinic row whose
        ' Cln_ID is G. A missing column would make Columns return Nothing and the Add call throw.
        Me.Relations.Add("FK_Clinic_FamilyClinic", Me.Clinic.Columns("ID"), Me.FamilyClinic.Columns("Cln_ID"))
    End Sub

    Public ReadOnly Property Clinic() As ClinicDataTable
        Get
            ' The constructor also uses this property, so it can only be read after the Clinic
            ' table has been added.
            Return CType(Me.Tables("Clinic"), ClinicDataTable)
        End Get
    End Property

    Public ReadOnly Property FamilyClinic() As FamilyClinicDataTable
        Get
            ' This returns Nothing until the constructor has added the FamilyClinic table.
            Return CType(Me.Tables("FamilyClinic"), FamilyClinicDataTable)
        End Get
    End Property

    Public Class ClinicDataTable
        Inherits TypedTable(Of ClinicRow)

        Public Sub New()
            ' Each pair is a column name and its .NET type. The ClinicRow properties and null
            ' helpers read these exact strings, so renaming a column means renaming the matching
            ' strings in the row class too.
            MyBase.New("Clinic", _
                "ID", GetType(Guid), _
                "LA_ID", GetType(Guid), _
                "FFClinicID", GetType(Integer), _
                "FFLocalAgencyID", GetType(Short), _
                "Name", GetType(String), _
                "EmailAddress", GetType(String), _
                "FaxAreaCode", GetType(String), _
                "FaxPhoneNumber", GetType(String), _
                "AttentionNm", GetType(String), _
                "DisconnectedClinicIn", GetType(Boolean), _
                "InventoryPointIn", GetType(Boolean), _
                "AutoDialerIn", GetType(Boolean), _
                "ADMissedApptIn", GetType(Boolean), _
                "ADFutureApptIn", GetType(Boolean), _
                "ADDaysNr", GetType(Byte), _
                "ScalesUsedCd", GetType(String), _
                "AltitudeCd", GetType(String), _
                "PhysicalStreetAddrLine1", GetType(String), _
                "PhysicalStreetAddrLine2", GetType(String), _
                "PhysicalSuite", GetType(String), _
                "PhysicalCity", GetType(String), _
                "PhysicalState", GetType(String), _
                "PhysicalZipCode", GetType(String), _
                "PhysicalZipPlus4", GetType(String), _
                "PhysicalCountyNm", GetType(String), _
                "NDTComputerNm", GetType(String), _
                "NDTInstanceNm", GetType(String), _
                "AllowLogonIn", GetType(Boolean), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date), _
                "ScheduleIntervalNr", GetType(Short), _
                "FiIssuedNr", GetType(Integer), _
                "SeparateSnapshotIn", GetType(Boolean), _
                "AuthorizationKey", GetType(String), _
                "PhoneAreaCode", GetType(String), _
                "PhoneNr", GetType(String), _
                "PhoneExt", GetType(String), _
                "StatusEffectiveDt", GetType(DateTimeOffset), _
                "StatusEndDt", GetType(DateTimeOffset), _
                "NDTLastSyncDate", GetType(DateTimeOffset), _
                "EBTStartDt", GetType(DateTimeOffset))
            ' This runs after MyBase.New returns, so every column listed above already exists.
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' Besides the ArgumentException for a row that is already in a table, the relation's
        ''' unique constraint on ID makes a duplicate ID raise ConstraintException while constraints
        ''' are enforced.
        ''' </summary>
        Public Sub AddClinicRow(ByVal row As ClinicRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class ClinicRow
        Inherits DataRow

        ''' <summary>
        ''' Only a DataTable supplies a DataRowBuilder, so ClinicRow instances are made through the
        ''' table and not with New.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                ' The ID is unboxed from the stored Object and has no IsIDNull helper, so a DBNull
                ' ID throws InvalidCastException.
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property LA_ID() As Guid
            Get
                ' LA_ID is read as a Guid with no null helper, and a DBNull field throws on read.
                Return Me("LA_ID")
            End Get
            Set(ByVal value As Guid)
                Me("LA_ID") = value
            End Set
        End Property

        Public Property FFClinicID() As Integer
            Get
                ' The indexer's Object is narrowed to Integer implicitly, and DBNull throws rather
                ' than giving 0.
                Return Me("FFClinicID")
            End Get
            Set(ByVal value As Integer)
                Me("FFClinicID") = value
            End Set
        End Property

        Public Property FFLocalAgencyID() As Short
            Get
                ' FFLocalAgencyID is a Short column. The setter's Short parameter keeps written
                ' values within -32768 to 32767.
                Return Me("FFLocalAgencyID")
            End Get
            Set(ByVal value As Short)
                Me("FFLocalAgencyID") = value
            End Set
        End Property

        Public Property Name() As String
            Get
                ' Name has no IsNameNull helper. If the field holds DBNull, the String conversion
                ' throws InvalidCastException.
                Return Me("Name")
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        Public Property EmailAddress() As String
            Get
                ' EmailAddress may be DBNull, so pair this getter with IsEmailAddressNull; reading
                ' DBNull throws rather than returning Nothing.
                Return Me("EmailAddress")
            End Get
            Set(ByVal value As String)
                Me("EmailAddress") = value
            End Set
        End Property

        Public Property FaxAreaCode() As String
            Get
                ' FaxAreaCode and FaxPhoneNumber are stored as strings and may each be DBNull
                ' independently.
                Return Me("FaxAreaCode")
            End Get
            Set(ByVal value As String)
                Me("FaxAreaCode") = value
            End Set
        End Property

        Public Property FaxPhoneNumber() As String
            Get
                Return Me("FaxPhoneNumber")
            End Get
            Set(ByVal value As String)
                Me("FaxPhoneNumber") = value
            End Set
        End Property

        Public Property AttentionNm() As String
            Get
                ' Check IsAttentionNmNull before reading, because DBNull makes this getter throw.
                Return Me("AttentionNm")
            End Get
            Set(ByVal value As String)
                Me("AttentionNm") = value
            End Set
        End Property

        Public Property DisconnectedClinicIn() As Boolean
            Get
                ' DBNull cannot convert to Boolean, so a null flag throws here. Check
                ' IsDisconnectedClinicInNull first.
                Return Me("DisconnectedClinicIn")
            End Get
            Set(ByVal value As Boolean)
                Me("DisconnectedClinicIn") = value
            End Set
        End Property

        Public Property InventoryPointIn() As Boolean
            Get
                ' InventoryPointIn can hold DBNull as well as True or False, and DBNull throws on
                ' read.
                Return Me("InventoryPointIn")
            End Get
            Set(ByVal value As Boolean)
                Me("InventoryPointIn") = value
            End Set
        End Property

        Public Property AutoDialerIn() As Boolean
            Get
                ' AutoDialerIn has no null helper in this class, so a DBNull value throws
                ' InvalidCastException.
                Return Me("AutoDialerIn")
            End Get
            Set(ByVal value As Boolean)
                Me("AutoDialerIn") = value
            End Set
        End Property

        Public Property ADMissedApptIn() As Boolean
            Get
                ' ADMissedApptIn and ADFutureApptIn are read as Boolean and have no null helpers.
                Return Me("ADMissedApptIn")
            End Get
            Set(ByVal value As Boolean)
                Me("ADMissedApptIn") = value
            End Set
        End Property

        Public Property ADFutureApptIn() As Boolean
            Get
                Return Me("ADFutureApptIn")
            End Get
            Set(ByVal value As Boolean)
                Me("ADFutureApptIn") = value
            End Set
        End Property

        Public Property ADDaysNr() As Byte
            Get
                ' ADDaysNr is a Byte, so it only holds 0 to 255. DBNull throws here, which is the
                ' case IsADDaysNrNull guards.
                Return Me("ADDaysNr")
            End Get
            Set(ByVal value As Byte)
                Me("ADDaysNr") = value
            End Set
        End Property

        Public Property ScalesUsedCd() As String
            Get
                ' ScalesUsedCd and AltitudeCd are plain String codes, and each may be DBNull.
                Return Me("ScalesUsedCd")
            End Get
            Set(ByVal value As String)
                Me("ScalesUsedCd") = value
            End Set
        End Property

        Public Property AltitudeCd() As String
            Get
                Return Me("AltitudeCd")
            End Get
            Set(ByVal value As String)
                Me("AltitudeCd") = value
            End Set
        End Property

        Public Property PhysicalStreetAddrLine1() As String
            Get
                ' Each physical address field has an IsNull and SetNull pair further down, and
                ' each getter throws when its field is DBNull.
                Return Me("PhysicalStreetAddrLine1")
            End Get
            Set(ByVal value As String)
                Me("PhysicalStreetAddrLine1") = value
            End Set
        End Property

        Public Property PhysicalStreetAddrLine2() As String
            Get
                Return Me("PhysicalStreetAddrLine2")
            End Get
            Set(ByVal value As String)
                Me("PhysicalStreetAddrLine2") = value
            End Set
        End Property

        Public Property PhysicalSuite() As String
            Get
                Return Me("PhysicalSuite")
            End Get
            Set(ByVal value As String)
                Me("PhysicalSuite") = value
            End Set
        End Property

        Public Property PhysicalCity() As String
            Get
                Return Me("PhysicalCity")
            End Get
            Set(ByVal value As String)
                Me("PhysicalCity") = value
            End Set
        End Property

        Public Property PhysicalState() As String
            Get
                Return Me("PhysicalState")
            End Get
            Set(ByVal value As String)
                Me("PhysicalState") = value
            End Set
        End Property

        Public Property PhysicalZipCode() As String
            Get
                ' PhysicalZipCode and PhysicalZipPlus4 are stored as strings, and either may be
                ' DBNull.
                Return Me("PhysicalZipCode")
            End Get
            Set(ByVal value As String)
                Me("PhysicalZipCode") = value
            End Set
        End Property

        Public Property PhysicalZipPlus4() As String
            Get
                Return Me("PhysicalZipPlus4")
            End Get
            Set(ByVal value As String)
                Me("PhysicalZipPlus4") = value
            End Set
        End Property

        Public Property PhysicalCountyNm() As String
            Get
                Return Me("PhysicalCountyNm")
            End Get
            Set(ByVal value As String)
                Me("PhysicalCountyNm") = value
            End Set
        End Property

        Public Property NDTComputerNm() As String
            Get
                ' NDTComputerNm and NDTInstanceNm may be DBNull, so check their IsNull helpers
                ' before reading.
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

        Public Property AllowLogonIn() As Boolean
            Get
                ' AllowLogonIn has no null helper, so DBNull makes the Boolean conversion throw.
                Return Me("AllowLogonIn")
            End Get
            Set(ByVal value As Boolean)
                Me("AllowLogonIn") = value
            End Set
        End Property

        Public Property InsertStfpID() As Guid
            Get
                ' InsertStfpID and ModifyStfpID are Guid columns without null helpers, so DBNull
                ' throws on read.
                Return Me("InsertStfpID")
            End Get
            Set(ByVal value As Guid)
                Me("InsertStfpID") = value
            End Set
        End Property

        Public Property InsertDt() As Date
            Get
                ' InsertDt and ModifyDt are plain Date values. The status, sync and EBT dates
                ' below are DateTimeOffset and keep their offset.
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

        Public Property ScheduleIntervalNr() As Short
            Get
                ' ScheduleIntervalNr is a Short and may be DBNull, and a DBNull field throws here.
                Return Me("ScheduleIntervalNr")
            End Get
            Set(ByVal value As Short)
                Me("ScheduleIntervalNr") = value
            End Set
        End Property

        Public Property FiIssuedNr() As Integer
            Get
                ' FiIssuedNr is an Integer that may be DBNull, so test IsFiIssuedNrNull before
                ' reading.
                Return Me("FiIssuedNr")
            End Get
            Set(ByVal value As Integer)
                Me("FiIssuedNr") = value
            End Set
        End Property

        Public Property SeparateSnapshotIn() As Boolean
            Get
                ' SeparateSnapshotIn has no null helper, so DBNull throws on the Boolean
                ' conversion.
                Return Me("SeparateSnapshotIn")
            End Get
            Set(ByVal value As Boolean)
                Me("SeparateSnapshotIn") = value
            End Set
        End Property

        Public Property AuthorizationKey() As String
            Get
                ' AuthorizationKey may be DBNull, so test IsAuthorizationKeyNull first.
                Return Me("AuthorizationKey")
            End Get
            Set(ByVal value As String)
                Me("AuthorizationKey") = value
            End Set
        End Property

        Public Property PhoneAreaCode() As String
            Get
                Return Me("PhoneAreaCode")
            End Get
            Set(ByVal value As String)
                Me("PhoneAreaCode") = value
            End Set
        End Property

        Public Property PhoneNr() As String
            Get
                ' PhoneAreaCode, PhoneNr and PhoneExt are separate string columns, and each may be
                ' DBNull on its own.
                Return Me("PhoneNr")
            End Get
            Set(ByVal value As String)
                Me("PhoneNr") = value
            End Set
        End Property

        Public Property PhoneExt() As String
            Get
                Return Me("PhoneExt")
            End Get
            Set(ByVal value As String)
                Me("PhoneExt") = value
            End Set
        End Property

        Public Property StatusEffectiveDt() As DateTimeOffset
            Get
                ' StatusEffectiveDt has no null helper, unlike StatusEndDt, so DBNull here throws.
                Return Me("StatusEffectiveDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("StatusEffectiveDt") = value
            End Set
        End Property

        Public Property StatusEndDt() As DateTimeOffset
            Get
                ' StatusEndDt may be DBNull, and reading it then throws, so check
                ' IsStatusEndDtNull first.
                Return Me("StatusEndDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("StatusEndDt") = value
            End Set
        End Property

        Public Property NDTLastSyncDate() As DateTimeOffset
            Get
                ' NDTLastSyncDate may be DBNull, so test IsNDTLastSyncDateNull before reading.
                Return Me("NDTLastSyncDate")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("NDTLastSyncDate") = value
            End Set
        End Property

        Public Property EBTStartDt() As DateTimeOffset
            Get
                ' EBTStartDt may be DBNull, and IsEBTStartDtNull guards this read.
                Return Me("EBTStartDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("EBTStartDt") = value
            End Set
        End Property

        ''' <summary>
        ''' Each IsXNull helper wraps DataRow.IsNull by column name. A misspelt name raises
        ''' ArgumentException rather than returning False.
        ''' </summary>
        Public Function IsEmailAddressNull() As Boolean
            Return Me.IsNull("EmailAddress")
        End Function

        Public Sub SetEmailAddressNull()
            ' This writes DBNull.Value explicitly. Afterwards IsEmailAddressNull returns True and
            ' the EmailAddress getter throws.
            Me("EmailAddress") = Convert.DBNull
        End Sub

        Public Function IsFaxAreaCodeNull() As Boolean
            Return Me.IsNull("FaxAreaCode")
        End Function

        Public Sub SetFaxAreaCodeNull()
            Me("FaxAreaCode") = Convert.DBNull
        End Sub

        Public Function IsFaxPhoneNumberNull() As Boolean
            Return Me.IsNull("FaxPhoneNumber")
        End Function

        Public Sub SetFaxPhoneNumberNull()
            Me("FaxPhoneNumber") = Convert.DBNull
        End Sub

        Public Function IsAttentionNmNull() As Boolean
            Return Me.IsNull("AttentionNm")
        End Function

        Public Sub SetAttentionNmNull()
            Me("AttentionNm") = Convert.DBNull
        End Sub

        Public Function IsDisconnectedClinicInNull() As Boolean
            Return Me.IsNull("DisconnectedClinicIn")
        End Function

        Public Sub SetDisconnectedClinicInNull()
            ' The Boolean setter cannot express a missing value, so this is the only way through
            ' this class to clear the flag.
            Me("DisconnectedClinicIn") = Convert.DBNull
        End Sub

        Public Function IsInventoryPointInNull() As Boolean
            Return Me.IsNull("InventoryPointIn")
        End Function

        Public Sub SetInventoryPointInNull()
            Me("InventoryPointIn") = Convert.DBNull
        End Sub

        Public Function IsADDaysNrNull() As Boolean
            Return Me.IsNull("ADDaysNr")
        End Function

        Public Sub SetADDaysNrNull()
            ' The Byte setter cannot store null, so clearing ADDaysNr goes through here.
            Me("ADDaysNr") = Convert.DBNull
        End Sub

        Public Function IsScalesUsedCdNull() As Boolean
            Return Me.IsNull("ScalesUsedCd")
        End Function

        Public Sub SetScalesUsedCdNull()
            Me("ScalesUsedCd") = Convert.DBNull
        End Sub

        Public Function IsAltitudeCdNull() As Boolean
            Return Me.IsNull("AltitudeCd")
        End Function

        Public Sub SetAltitudeCdNull()
            Me("AltitudeCd") = Convert.DBNull
        End Sub

        Public Function IsPhysicalStreetAddrLine1Null() As Boolean
            Return Me.IsNull("PhysicalStreetAddrLine1")
        End Function

        Public Sub SetPhysicalStreetAddrLine1Null()
            Me("PhysicalStreetAddrLine1") = Convert.DBNull
        End Sub

        Public Function IsPhysicalStreetAddrLine2Null() As Boolean
            Return Me.IsNull("PhysicalStreetAddrLine2")
        End Function

        Public Sub SetPhysicalStreetAddrLine2Null()
            Me("PhysicalStreetAddrLine2") = Convert.DBNull
        End Sub

        Public Function IsPhysicalSuiteNull() As Boolean
            Return Me.IsNull("PhysicalSuite")
        End Function

        Public Sub SetPhysicalSuiteNull()
            Me("PhysicalSuite") = Convert.DBNull
        End Sub

        Public Function IsPhysicalCityNull() As Boolean
            Return Me.IsNull("PhysicalCity")
        End Function

        Public Sub SetPhysicalCityNull()
            Me("PhysicalCity") = Convert.DBNull
        End Sub

        Public Function IsPhysicalStateNull() As Boolean
            Return Me.IsNull("PhysicalState")
        End Function

        Public Sub SetPhysicalStateNull()
            Me("PhysicalState") = Convert.DBNull
        End Sub

        Public Function IsPhysicalZipCodeNull() As Boolean
            Return Me.IsNull("PhysicalZipCode")
        End Function

        Public Sub SetPhysicalZipCodeNull()
            Me("PhysicalZipCode") = Convert.DBNull
        End Sub

        Public Function IsPhysicalZipPlus4Null() As Boolean
            Return Me.IsNull("PhysicalZipPlus4")
        End Function

        Public Sub SetPhysicalZipPlus4Null()
            Me("PhysicalZipPlus4") = Convert.DBNull
        End Sub

        Public Function IsPhysicalCountyNmNull() As Boolean
            Return Me.IsNull("PhysicalCountyNm")
        End Function

        Public Sub SetPhysicalCountyNmNull()
            Me("PhysicalCountyNm") = Convert.DBNull
        End Sub

        Public Function IsNDTComputerNmNull() As Boolean
            Return Me.IsNull("NDTComputerNm")
        End Function

        Public Sub SetNDTComputerNmNull()
            Me("NDTComputerNm") = Convert.DBNull
        End Sub

        Public Function IsNDTInstanceNmNull() As Boolean
            Return Me.IsNull("NDTInstanceNm")
        End Function

        Public Sub SetNDTInstanceNmNull()
            Me("NDTInstanceNm") = Convert.DBNull
        End Sub

        Public Function IsScheduleIntervalNrNull() As Boolean
            Return Me.IsNull("ScheduleIntervalNr")
        End Function

        Public Sub SetScheduleIntervalNrNull()
            ' The Short setter cannot store null, so clearing ScheduleIntervalNr goes through
            ' here.
            Me("ScheduleIntervalNr") = Convert.DBNull
        End Sub

        Public Function IsFiIssuedNrNull() As Boolean
            Return Me.IsNull("FiIssuedNr")
        End Function

        Public Sub SetFiIssuedNrNull()
            ' The Integer setter cannot store null, so clearing FiIssuedNr goes through here.
            Me("FiIssuedNr") = Convert.DBNull
        End Sub

        Public Function IsAuthorizationKeyNull() As Boolean
            Return Me.IsNull("AuthorizationKey")
        End Function

        Public Sub SetAuthorizationKeyNull()
            Me("AuthorizationKey") = Convert.DBNull
        End Sub

        Public Function IsPhoneAreaCodeNull() As Boolean
            Return Me.IsNull("PhoneAreaCode")
        End Function

        Public Sub SetPhoneAreaCodeNull()
            Me("PhoneAreaCode") = Convert.DBNull
        End Sub

        Public Function IsPhoneNrNull() As Boolean
            Return Me.IsNull("PhoneNr")
        End Function

        Public Sub SetPhoneNrNull()
            Me("PhoneNr") = Convert.DBNull
        End Sub

        Public Function IsPhoneExtNull() As Boolean
            Return Me.IsNull("PhoneExt")
        End Function

        Public Sub SetPhoneExtNull()
            Me("PhoneExt") = Convert.DBNull
        End Sub

        Public Function IsStatusEndDtNull() As Boolean
            Return Me.IsNull("StatusEndDt")
        End Function

        Public Sub SetStatusEndDtNull()
            ' DateTimeOffset is a structure, so this method is how the end date is cleared. The
            ' StatusEndDt getter throws afterwards.
            Me("StatusEndDt") = Convert.DBNull
        End Sub

        Public Function IsNDTLastSyncDateNull() As Boolean
            Return Me.IsNull("NDTLastSyncDate")
        End Function

        Public Sub SetNDTLastSyncDateNull()
            ' This clears the sync date to DBNull, after which IsNDTLastSyncDateNull returns True.
            Me("NDTLastSyncDate") = Convert.DBNull
        End Sub

        Public Function IsEBTStartDtNull() As Boolean
            Return Me.IsNull("EBTStartDt")
        End Function

        Public Sub SetEBTStartDtNull()
            ' This clears EBTStartDt to DBNull, after which its getter throws until a value is set
            ' again.
            Me("EBTStartDt") = Convert.DBNull
        End Sub

        ''' <summary>
        ''' This follows the relation from this row's ID to the FamilyClinic rows whose Cln_ID
        ''' equals it. An empty array comes back when none match.
        ''' </summary>
        Public Function GetFamilyClinicRows() As FamilyClinicRow()
            ' The relation name must match the one added in the dataset constructor. The cast
            ' reinterprets the array, so its runtime element type must be FamilyClinicRow.
            Return CType(Me.GetChildRows("FK_Clinic_FamilyClinic"), FamilyClinicRow())
        End Function

    End Class

    Public Class FamilyClinicDataTable
        Inherits TypedTable(Of FamilyClinicRow)

        Public Sub New()
            ' Cln_ID is the child column of the relation, so a non-null value must match an
            ' existing Clinic ID while constraints are enforced.
            MyBase.New("FamilyClinic", _
                "ID", GetType(Guid), _
                "Cln_ID", GetType(Guid), _
                "BFam_ID", GetType(Guid), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date), _
                "EffectiveDt", GetType(DateTimeOffset), _
                "EndDt", GetType(DateTimeOffset))
            ' This runs after MyBase.New has created the columns.
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' Rows.Add also checks the foreign key. With constraints enforced, a row whose non-null
        ''' Cln_ID matches no Clinic ID raises InvalidConstraintException.
        ''' </summary>
        Public Sub AddFamilyClinicRow(ByVal row As FamilyClinicRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class FamilyClinicRow
        Inherits DataRow

        ''' <summary>
        ''' Only a DataTable supplies a DataRowBuilder, so FamilyClinic rows are created through
        ''' their table.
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

        Public Property Cln_ID() As Guid
            Get
                ' Cln_ID is unboxed as a Guid and has no null helper, so a DBNull value throws
                ' InvalidCastException.
                Return Me("Cln_ID")
            End Get
            Set(ByVal value As Guid)
                Me("Cln_ID") = value
            End Set
        End Property

        Public Property BFam_ID() As Guid
            Get
                ' BFam_ID is read as a Guid with no null helper.
                Return Me("BFam_ID")
            End Get
            Set(ByVal value As Guid)
                Me("BFam_ID") = value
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

        Public Property EffectiveDt() As DateTimeOffset
            Get
                ' EffectiveDt has no null helper, so DBNull throws on read.
                Return Me("EffectiveDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("EffectiveDt") = value
            End Set
        End Property

        Public Property EndDt() As DateTimeOffset
            Get
                ' EndDt may be DBNull, so test IsEndDtNull before reading.
                Return Me("EndDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("EndDt") = value
            End Set
        End Property

        ''' <summary>
        ''' This returns True for a DBNull end date, whether it was loaded that way or set by
        ''' SetEndDtNull.
        ''' </summary>
        Public Function IsEndDtNull() As Boolean
            Return Me.IsNull("EndDt")
        End Function

        Public Sub SetEndDtNull()
            ' The DateTimeOffset setter cannot store null, so this writes DBNull.Value to clear
            ' EndDt.
            Me("EndDt") = Convert.DBNull
        End Sub

    End Class

End Class
