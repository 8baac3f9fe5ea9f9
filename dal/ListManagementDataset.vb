''' <summary>
''' The typed DataSet of ListManagementConvertor: code types, their codes and each code's
''' foreign-language texts.
''' </summary>
Public Class ListManagementDataset
    Inherits DataSet

    ''' <summary>
    ''' All three tables are added before either relation, because Relations.Add needs both columns
    ''' to belong to tables already in this DataSet.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "ListManagementDataset"
        Me.Tables.Add(New CodeTypeDataTable())
        Me.Tables.Add(New CodeDataTable())
        Me.Tables.Add(New CodeForeignLanguageDataTable())
        ' Without createConstraints this call adds a UniqueConstraint on CodeType.ID and a
        ' ForeignKeyConstraint on Code.CT_ID. While EnforceConstraints is on, a Code row whose
        ' CT_ID matches no CodeType row is rejected, so parents must be loaded first. The default
        ' delete and update rules cascade: deleting CodeType A removes every Code row with CT_ID
        ' A.
        Me.Relations.Add("CodeType_Code", Me.CodeType.Columns("ID"), Me.Code.Columns("CT_ID"))
        ' Chains a second constraint from Code.ID to CodeForeignLanguage.Code_ID. Deleting one
        ' CodeType therefore cascades through its codes down to their foreign-language rows.
        Me.Relations.Add("Code_CodeForeignLanguage", Me.Code.Columns("ID"), Me.CodeForeignLanguage.Columns("Code_ID"))
    End Sub

    Public ReadOnly Property CodeType() As CodeTypeDataTable
        Get
            ' Each typed table property finds its table by the name its constructor gives it. A
            ' mismatch returns Nothing rather than raising an error here.
            Return CType(Me.Tables("CodeType"), CodeTypeDataTable)
        End Get
    End Property

    Public ReadOnly Property Code() As CodeDataTable
        Get
            Return CType(Me.Tables("Code"), CodeDataTable)
        End Get
    End Property

    Public ReadOnly Property CodeForeignLanguage() As CodeForeignLanguageDataTable
        Get
            Return CType(Me.Tables("CodeForeignLanguage"), CodeForeignLanguageDataTable)
        End Get
    End Property

    Public Class CodeTypeDataTable
        Inherits TypedTable(Of CodeTypeRow)

        ''' <summary>
        ''' CanEditCd is a String here, while the Code table's CanEditIn is a Boolean; the two are
        ''' not linked by any code in this DataSet.
        ''' </summary>
        Public Sub New()
            MyBase.New("CodeType", _
                "ID", GetType(Guid), _
                "ShortDc", GetType(String), _
                "LongDc", GetType(String), _
                "CanEditCd", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' Rows.Add throws ArgumentException if the row belongs to another table or was already
        ''' added to this one. The row must come from this table, for example through NewRow.
        ''' </summary>
        Public Sub AddCodeTypeRow(ByVal row As CodeTypeRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class CodeTypeRow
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

        Public Property ShortDc() As String
            Get
                Return Me("ShortDc")
            End Get
            Set(ByVal value As String)
                Me("ShortDc") = value
            End Set
        End Property

        Public Property LongDc() As String
            Get
                Return Me("LongDc")
            End Get
            Set(ByVal value As String)
                Me("LongDc") = value
            End Set
        End Property

        Public Property CanEditCd() As String
            Get
                Return Me("CanEditCd")
            End Get
            Set(ByVal value As String)
                Me("CanEditCd") = value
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
        ''' LongDc and CanEditCd are the only CodeType columns with null helpers; reading either
        ''' while it is DBNull throws in its getter.
        ''' </summary>
        Public Function IsLongDcNull() As Boolean
            Return Me.IsNull("LongDc")
        End Function

        ''' <summary>
        ''' Convert.DBNull is DBNull.Value, so this marks the column null; IsLongDcNull then returns
        ''' True and the LongDc getter throws.
        ''' </summary>
        Public Sub SetLongDcNull()
            Me("LongDc") = Convert.DBNull
        End Sub

        Public Function IsCanEditCdNull() As Boolean
            Return Me.IsNull("CanEditCd")
        End Function

        Public Sub SetCanEditCdNull()
            Me("CanEditCd") = Convert.DBNull
        End Sub

        ''' <summary>
        ''' Follows the "CodeType_Code" relation, which must keep the name given in the DataSet
        ''' constructor. Returns the Code rows whose CT_ID equals this row's ID, or an empty array
        ''' when there are none.
        ''' </summary>
        Public Function GetCodeRows() As CodeRow()
            Return CType(Me.GetChildRows("CodeType_Code"), CodeRow())
        End Function

    End Class

    Public Class CodeDataTable
        Inherits TypedTable(Of CodeRow)

        Public Sub New()
            ' CT_ID is the child column of the CodeType_Code relation and ID is the parent column
            ' for CodeForeignLanguage, so both take part in enforced constraints.
            MyBase.New("Code", _
                "ID", GetType(Guid), _
                "CT_ID", GetType(Guid), _
                "AssignedCd", GetType(String), _
                "DisplaySeqNr", GetType(Short), _
                "CanEditIn", GetType(Boolean), _
                "LongDc", GetType(String), _
                "Status", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' When constraints are enforced, adding a Code row fails unless a CodeType row with the
        ''' same ID as its CT_ID is already present.
        ''' </summary>
        Public Sub AddCodeRow(ByVal row As CodeRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class CodeRow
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
        ''' Under enforced constraints, setting CT_ID to a Guid that no CodeType row holds throws,
        ''' because the foreign key is checked on the change.
        ''' </summary>
        Public Property CT_ID() As Guid
            Get
                Return Me("CT_ID")
            End Get
            Set(ByVal value As Guid)
                Me("CT_ID") = value
            End Set
        End Property

        Public Property AssignedCd() As String
            Get
                Return Me("AssignedCd")
            End Get
            Set(ByVal value As String)
                Me("AssignedCd") = value
            End Set
        End Property

        ''' <summary>
        ''' DisplaySeqNr is the only CodeRow column with null helpers; its getter throws on DBNull,
        ''' so check IsDisplaySeqNrNull before reading.
        ''' </summary>
        Public Property DisplaySeqNr() As Short
            Get
                Return Me("DisplaySeqNr")
            End Get
            Set(ByVal value As Short)
                Me("DisplaySeqNr") = value
            End Set
        End Property

        Public Property CanEditIn() As Boolean
            Get
                Return Me("CanEditIn")
            End Get
            Set(ByVal value As Boolean)
                Me("CanEditIn") = value
            End Set
        End Property

        Public Property LongDc() As String
            Get
                Return Me("LongDc")
            End Get
            Set(ByVal value As String)
                Me("LongDc") = value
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

        Public Function IsDisplaySeqNrNull() As Boolean
            Return Me.IsNull("DisplaySeqNr")
        End Function

        Public Sub SetDisplaySeqNrNull()
            Me("DisplaySeqNr") = Convert.DBNull
        End Sub

        ''' <summary>
        ''' Returns the foreign-language rows whose Code_ID equals this code's ID through the
        ''' Code_CodeForeignLanguage relation; the array is empty when no translation exists.
        ''' </summary>
        Public Function GetCodeForeignLanguageRows() As CodeForeignLanguageRow()
            Return CType(Me.GetChildRows("Code_CodeForeignLanguage"), CodeForeignLanguageRow())
        End Function

    End Class

    Public Class CodeForeignLanguageDataTable
        Inherits TypedTable(Of CodeForeignLanguageRow)

        Public Sub New()
            ' The column names "LongDC" and "Insertdt" are cased differently from the matching
            ' columns of the other tables. The row properties below use this exact casing.
            MyBase.New("CodeForeignLanguage", _
                "ID", GetType(Guid), _
                "Code_ID", GetType(Guid), _
                "OutputLanguageCd", GetType(String), _
                "LongDC", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "Insertdt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' Adding a row checks its Code_ID against Code.ID while constraints are enforced, so the
        ''' owning Code row must be added first.
        ''' </summary>
        Public Sub AddCodeForeignLanguageRow(ByVal row As CodeForeignLanguageRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class CodeForeignLanguageRow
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
        ''' Code_ID is the child column of the Code_CodeForeignLanguage relation; its row is removed
        ''' by cascade when its Code row is deleted.
        ''' </summary>
        Public Property Code_ID() As Guid
            Get
                Return Me("Code_ID")
            End Get
            Set(ByVal value As Guid)
                Me("Code_ID") = value
            End Set
        End Property

        ''' <summary>
        ''' No constraint here covers Code_ID together with OutputLanguageCd, so two rows for the
        ''' same code and language are both accepted.
        ''' </summary>
        Public Property OutputLanguageCd() As String
            Get
                Return Me("OutputLanguageCd")
            End Get
            Set(ByVal value As String)
                Me("OutputLanguageCd") = value
            End Set
        End Property

        ''' <summary>
        ''' CodeForeignLanguageRow has no Is...Null methods at all, so any column read while it
        ''' holds DBNull throws.
        ''' </summary>
        Public Property LongDC() As String
            Get
                Return Me("LongDC")
            End Get
            Set(ByVal value As String)
                Me("LongDC") = value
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

        Public Property Insertdt() As Date
            Get
                Return Me("Insertdt")
            End Get
            Set(ByVal value As Date)
                Me("Insertdt") = value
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

End Class
