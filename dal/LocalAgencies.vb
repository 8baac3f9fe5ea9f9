''' <summary>
''' The typed DataSet of LocalAgencyConvertor: local agencies and their read-only clinic lists.
''' </summary>
Public Class LocalAgencies
    Inherits DataSet

    ''' <summary>
    ''' The tables are added before the relation, since the relation's columns must already belong
    ''' to tables in this DataSet.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "LocalAgencies"
        Me.Tables.Add(New LocalAgencyDataTable())
        Me.Tables.Add(New ClinicListDataTable())
        ' createConstraints:=False makes this relation navigation only: no UniqueConstraint on
        ' LocalAgency.ID and no ForeignKeyConstraint on ClinicList.LA_ID. Clinic rows may
        ' therefore be loaded before their agency or name an agency that is absent. Deleting an
        ' agency leaves its clinics in place.
        Me.Relations.Add("FK_LocalAgency_ClinicList", Me.LocalAgency.Columns("ID"), Me.ClinicList.Columns("LA_ID"), createConstraints:=False)
    End Sub

    Public ReadOnly Property LocalAgency() As LocalAgencyDataTable
        Get
            ' The table is found by the name its constructor sets; a mismatch yields Nothing, and
            ' a table of another class under that name makes CType throw.
            Return CType(Me.Tables("LocalAgency"), LocalAgencyDataTable)
        End Get
    End Property

    Public ReadOnly Property ClinicList() As ClinicListDataTable
        Get
            ' Same lookup pattern for the clinic table.
            Return CType(Me.Tables("ClinicList"), ClinicListDataTable)
        End Get
    End Property

    Public Class LocalAgencyDataTable
        Inherits TypedTable(Of LocalAgencyRow)

        Public Sub New()
            ' FFLocalAgencyID is a Short here and in ClinicList, but the relation joins the two
            ' tables on the Guid ID and LA_ID columns, not on this number.
            MyBase.New("LocalAgency", _
                "ID", GetType(Guid), _
                "FFLocalAgencyID", GetType(Short), _
                "ContactTitle", GetType(String), _
                "Name", GetType(String), _
                "RetailCoordinator", GetType(String), _
                "EmailAddress", GetType(String), _
                "BusinessAreaCode", GetType(String), _
                "BusinessPhoneNr", GetType(String), _
                "BusinessPhoneExt", GetType(String), _
                "FaxAreaCode", GetType(String), _
                "FaxPhoneNumber", GetType(String), _
                "ContactNm", GetType(String), _
                "BFPCIn", GetType(Boolean), _
                "AttentionNm", GetType(String), _
                "StreetAddrLine1", GetType(String), _
                "StreetAddrLine2", GetType(String), _
                "POBox", GetType(String), _
                "Suite", GetType(String), _
                "City", GetType(String), _
                "State", GetType(String), _
                "ZipCode", GetType(String), _
                "ZipPlus4", GetType(String), _
                "CountyNm", GetType(String), _
                "Status", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' Rows.Add rejects a row from another table or one already added. No foreign key is
        ''' checked afterwards, because the relation created none.
        ''' </summary>
        Public Sub AddLocalAgencyRow(ByVal row As LocalAgencyRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class LocalAgencyRow
        Inherits DataRow

        ''' <summary>
        ''' Friend keeps rows from being built outside this assembly; they are bound to this table
        ''' through the DataRowBuilder.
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

        ''' <summary>
        ''' FFLocalAgencyID has no null helper, so reading it while it holds DBNull throws
        ''' InvalidCastException; the same holds for ID, Name, City, State, ZipCode, CountyNm,
        ''' Status and the audit columns.
        ''' </summary>
        Public Property FFLocalAgencyID() As Short
            Get
                Return Me("FFLocalAgencyID")
            End Get
            Set(ByVal value As Short)
                Me("FFLocalAgencyID") = value
            End Set
        End Property

        Public Property ContactTitle() As String
            Get
                Return Me("ContactTitle")
            End Get
            Set(ByVal value As String)
                Me("ContactTitle") = value
            End Set
        End Property

        ''' <summary>
        ''' Name can only be tested for null by checking the column directly, since no IsNameNull
        ''' exists on this row.
        ''' </summary>
        Public Property Name() As String
            Get
                Return Me("Name")
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        Public Property RetailCoordinator() As String
            Get
                Return Me("RetailCoordinator")
            End Get
            Set(ByVal value As String)
                Me("RetailCoordinator") = value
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

        ''' <summary>
        ''' The business phone is kept in three separate string columns: area code, number and
        ''' extension. Each is nullable and nothing here joins or validates them.
        ''' </summary>
        Public Property BusinessAreaCode() As String
            Get
                Return Me("BusinessAreaCode")
            End Get
            Set(ByVal value As String)
                Me("BusinessAreaCode") = value
            End Set
        End Property

        Public Property BusinessPhoneNr() As String
            Get
                Return Me("BusinessPhoneNr")
            End Get
            Set(ByVal value As String)
                Me("BusinessPhoneNr") = value
            End Set
        End Property

        Public Property BusinessPhoneExt() As String
            Get
                Return Me("BusinessPhoneExt")
            End Get
            Set(ByVal value As String)
                Me("BusinessPhoneExt") = value
            End Set
        End Property

        ''' <summary>
        ''' The fax number is likewise split into area code and number, each with its own null
        ''' helpers.
        ''' </summary>
        Public Property FaxAreaCode() As String
            Get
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

        Public Property ContactNm() As String
            Get
                Return Me("ContactNm")
            End Get
            Set(ByVal value As String)
                Me("ContactNm") = value
            End Set
        End Property

        ''' <summary>
        ''' BFPCIn is a Boolean that SetBFPCInNull can also clear, so it has three states: True,
        ''' False and DBNull. Reading it while it is DBNull throws, so test IsBFPCInNull first.
        ''' </summary>
        Public Property BFPCIn() As Boolean
            Get
                Return Me("BFPCIn")
            End Get
            Set(ByVal value As Boolean)
                Me("BFPCIn") = value
            End Set
        End Property

        Public Property AttentionNm() As String
            Get
                Return Me("AttentionNm")
            End Get
            Set(ByVal value As String)
                Me("AttentionNm") = value
            End Set
        End Property

        ''' <summary>
        ''' The address lines, PO box and suite are all nullable through the helpers below. City,
        ''' State and ZipCode have no helpers and are expected to hold values.
        ''' </summary>
        Public Property StreetAddrLine1() As String
            Get
                Return Me("StreetAddrLine1")
            End Get
            Set(ByVal value As String)
                Me("StreetAddrLine1") = value
            End Set
        End Property

        Public Property StreetAddrLine2() As String
            Get
                Return Me("StreetAddrLine2")
            End Get
            Set(ByVal value As String)
                Me("StreetAddrLine2") = value
            End Set
        End Property

        Public Property POBox() As String
            Get
                Return Me("POBox")
            End Get
            Set(ByVal value As String)
                Me("POBox") = value
            End Set
        End Property

        Public Property Suite() As String
            Get
                Return Me("Suite")
            End Get
            Set(ByVal value As String)
                Me("Suite") = value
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

        Public Property State() As String
            Get
                Return Me("State")
            End Get
            Set(ByVal value As String)
                Me("State") = value
            End Set
        End Property

        ''' <summary>
        ''' ZipCode and ZipPlus4 are separate strings; only ZipPlus4 can be cleared with a
        ''' Set...Null method.
        ''' </summary>
        Public Property ZipCode() As String
            Get
                Return Me("ZipCode")
            End Get
            Set(ByVal value As String)
                Me("ZipCode") = value
            End Set
        End Property

        Public Property ZipPlus4() As String
            Get
                Return Me("ZipPlus4")
            End Get
            Set(ByVal value As String)
                Me("ZipPlus4") = value
            End Set
        End Property

        Public Property CountyNm() As String
            Get
                Return Me("CountyNm")
            End Get
            Set(ByVal value As String)
                Me("CountyNm") = value
            End Set
        End Property

        ''' <summary>
        ''' Status is free text at this level; no value list or check is applied by the DataSet.
        ''' </summary>
        Public Property Status() As String
            Get
                Return Me("Status")
            End Get
            Set(ByVal value As String)
                Me("Status") = value
            End Set
        End Property

        ''' <summary>
        ''' The insert and modify audit columns are plain Guid and Date values with no null helpers,
        ''' so reading an unset one throws.
        ''' </summary>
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
        ''' Each Is...Null and Set...Null pair works on the same column name string as its property,
        ''' so renaming a column means updating all three.
        ''' </summary>
        Public Function IsContactTitleNull() As Boolean
            Return Me.IsNull("ContactTitle")
        End Function

        ''' <summary>
        ''' Writing Convert.DBNull marks the column null; a later call to the ContactTitle getter
        ''' throws until a string is assigned again.
        ''' </summary>
        Public Sub SetContactTitleNull()
            Me("ContactTitle") = Convert.DBNull
        End Sub

        Public Function IsRetailCoordinatorNull() As Boolean
            Return Me.IsNull("RetailCoordinator")
        End Function

        Public Sub SetRetailCoordinatorNull()
            Me("RetailCoordinator") = Convert.DBNull
        End Sub

        Public Function IsEmailAddressNull() As Boolean
            Return Me.IsNull("EmailAddress")
        End Function

        Public Sub SetEmailAddressNull()
            Me("EmailAddress") = Convert.DBNull
        End Sub

        Public Function IsBusinessAreaCodeNull() As Boolean
            Return Me.IsNull("BusinessAreaCode")
        End Function

        Public Sub SetBusinessAreaCodeNull()
            Me("BusinessAreaCode") = Convert.DBNull
        End Sub

        Public Function IsBusinessPhoneNrNull() As Boolean
            Return Me.IsNull("BusinessPhoneNr")
        End Function

        Public Sub SetBusinessPhoneNrNull()
            Me("BusinessPhoneNr") = Convert.DBNull
        End Sub

        Public Function IsBusinessPhoneExtNull() As Boolean
            Return Me.IsNull("BusinessPhoneExt")
        End Function

        Public Sub SetBusinessPhoneExtNull()
            Me("BusinessPhoneExt") = Convert.DBNull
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

        Public Function IsContactNmNull() As Boolean
            Return Me.IsNull("ContactNm")
        End Function

        Public Sub SetContactNmNull()
            Me("ContactNm") = Convert.DBNull
        End Sub

        Public Function IsBFPCInNull() As Boolean
            Return Me.IsNull("BFPCIn")
        End Function

        Public Sub SetBFPCInNull()
            Me("BFPCIn") = Convert.DBNull
        End Sub

        Public Function IsAttentionNmNull() As Boolean
            Return Me.IsNull("AttentionNm")
        End Function

        Public Sub SetAttentionNmNull()
            Me("AttentionNm") = Convert.DBNull
        End Sub

        Public Function IsStreetAddrLine1Null() As Boolean
            Return Me.IsNull("StreetAddrLine1")
        End Function

        Public Sub SetStreetAddrLine1Null()
            Me("StreetAddrLine1") = Convert.DBNull
        End Sub

        Public Function IsStreetAddrLine2Null() As Boolean
            Return Me.IsNull("StreetAddrLine2")
        End Function

        Public Sub SetStreetAddrLine2Null()
            Me("StreetAddrLine2") = Convert.DBNull
        End Sub

        Public Function IsPOBoxNull() As Boolean
            Return Me.IsNull("POBox")
        End Function

        Public Sub SetPOBoxNull()
            Me("POBox") = Convert.DBNull
        End Sub

        Public Function IsSuiteNull() As Boolean
            Return Me.IsNull("Suite")
        End Function

        Public Sub SetSuiteNull()
            Me("Suite") = Convert.DBNull
        End Sub

        Public Function IsZipPlus4Null() As Boolean
            Return Me.IsNull("ZipPlus4")
        End Function

        Public Sub SetZipPlus4Null()
            Me("ZipPlus4") = Convert.DBNull
        End Sub

        ''' <summary>
        ''' Returns the ClinicList rows whose LA_ID equals this agency's ID, or an empty array when
        ''' there are none. Because the relation has no constraints, clinics pointing at a missing
        ''' agency are reached only through the ClinicList table itself.
        ''' </summary>
        Public Function GetClinicListRows() As ClinicListRow()
            Return CType(Me.GetChildRows("FK_LocalAgency_ClinicList"), ClinicListRow())
        End Function

    End Class

    Public Class ClinicListDataTable
        Inherits TypedTable(Of ClinicListRow)

        Public Sub New()
            ' Unlike LocalAgency, this table neither calls KeyOnID nor defines an Add method.
            ' StatusEffectiveDt and StatusEndDt are DateTimeOffset, while the other date columns
            ' in these datasets are Date.
            MyBase.New("ClinicList", _
                "ID", GetType(Guid), _
                "LA_ID", GetType(Guid), _
                "FFClinicID", GetType(Integer), _
                "FFLocalAgencyID", GetType(Short), _
                "Name", GetType(String), _
                "LocalAgencyName", GetType(String), _
                "DisconnectedClinicIn", GetType(Boolean), _
                "NDTComputerNm", GetType(String), _
                "NDTInstanceNm", GetType(String), _
                "InventoryPointIn", GetType(Boolean), _
                "ScalesUsedCd", GetType(String), _
                "AltitudeCd", GetType(String), _
                "FiIssuedNr", GetType(Integer), _
                "SeparateSnapshotIn", GetType(Boolean), _
                "AutoDialerIn", GetType(Boolean), _
                "AllowLogonIn", GetType(Boolean), _
                "ScheduleIntervalNr", GetType(Short), _
                "StatusEffectiveDt", GetType(DateTimeOffset), _
                "StatusEndDt", GetType(DateTimeOffset))
        End Sub

    End Class

    Public Class ClinicListRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' ClinicList.ID is not the parent of any relation here; only LA_ID takes part, as the
        ''' child column.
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
        ''' LA_ID matches clinics to LocalAgency.ID for GetClinicListRows. It is never checked
        ''' against that table, so a Guid with no matching agency is stored without error.
        ''' </summary>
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
                Return Me("FFClinicID")
            End Get
            Set(ByVal value As Integer)
                Me("FFClinicID") = value
            End Set
        End Property

        ''' <summary>
        ''' FFLocalAgencyID and LocalAgencyName repeat agency data on each clinic row; nothing in
        ''' this DataSet keeps them in step with the LocalAgency row they point to.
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
                Return Me("Name")
            End Get
            Set(ByVal value As String)
                Me("Name") = value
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
        ''' DisconnectedClinicIn and InventoryPointIn are Booleans that may hold DBNull. Reading
        ''' either while it is null throws, so test its Is...Null method first.
        ''' </summary>
        Public Property DisconnectedClinicIn() As Boolean
            Get
                Return Me("DisconnectedClinicIn")
            End Get
            Set(ByVal value As Boolean)
                Me("DisconnectedClinicIn") = value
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

        Public Property InventoryPointIn() As Boolean
            Get
                Return Me("InventoryPointIn")
            End Get
            Set(ByVal value As Boolean)
                Me("InventoryPointIn") = value
            End Set
        End Property

        Public Property ScalesUsedCd() As String
            Get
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

        ''' <summary>
        ''' FiIssuedNr is an Integer that may be null; AutoDialerIn, AllowLogonIn and
        ''' SeparateSnapshotIn, by contrast, have no null checks.
        ''' </summary>
        Public Property FiIssuedNr() As Integer
            Get
                Return Me("FiIssuedNr")
            End Get
            Set(ByVal value As Integer)
                Me("FiIssuedNr") = value
            End Set
        End Property

        Public Property SeparateSnapshotIn() As Boolean
            Get
                Return Me("SeparateSnapshotIn")
            End Get
            Set(ByVal value As Boolean)
                Me("SeparateSnapshotIn") = value
            End Set
        End Property

        Public Property AutoDialerIn() As Boolean
            Get
                Return Me("AutoDialerIn")
            End Get
            Set(ByVal value As Boolean)
                Me("AutoDialerIn") = value
            End Set
        End Property

        Public Property AllowLogonIn() As Boolean
            Get
                Return Me("AllowLogonIn")
            End Get
            Set(ByVal value As Boolean)
                Me("AllowLogonIn") = value
            End Set
        End Property

        ''' <summary>
        ''' ScheduleIntervalNr is a Short that may be null, so its range is -32768 to 32767 when
        ''' set.
        ''' </summary>
        Public Property ScheduleIntervalNr() As Short
            Get
                Return Me("ScheduleIntervalNr")
            End Get
            Set(ByVal value As Short)
                Me("ScheduleIntervalNr") = value
            End Set
        End Property

        ''' <summary>
        ''' Only StatusEndDt has a null check. Reading StatusEffectiveDt while it holds DBNull
        ''' throws, just as for the other unchecked columns.
        ''' </summary>
        Public Property StatusEffectiveDt() As DateTimeOffset
            Get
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

        ''' <summary>
        ''' ClinicListRow offers Is...Null checks but no Set...Null methods, so nulls in this table
        ''' come only from whatever loaded it.
        ''' </summary>
        Public Function IsDisconnectedClinicInNull() As Boolean
            Return Me.IsNull("DisconnectedClinicIn")
        End Function

        Public Function IsNDTComputerNmNull() As Boolean
            Return Me.IsNull("NDTComputerNm")
        End Function

        Public Function IsNDTInstanceNmNull() As Boolean
            Return Me.IsNull("NDTInstanceNm")
        End Function

        Public Function IsInventoryPointInNull() As Boolean
            Return Me.IsNull("InventoryPointIn")
        End Function

        Public Function IsScalesUsedCdNull() As Boolean
            Return Me.IsNull("ScalesUsedCd")
        End Function

        Public Function IsAltitudeCdNull() As Boolean
            Return Me.IsNull("AltitudeCd")
        End Function

        Public Function IsFiIssuedNrNull() As Boolean
            Return Me.IsNull("FiIssuedNr")
        End Function

        Public Function IsScheduleIntervalNrNull() As Boolean
            Return Me.IsNull("ScheduleIntervalNr")
        End Function

        ''' <summary>
        ''' A null StatusEndDt is detectable here before its getter, which would throw on DBNull, is
        ''' called.
        ''' </summary>
        Public Function IsStatusEndDtNull() As Boolean
            Return Me.IsNull("StatusEndDt")
        End Function

    End Class

End Class
