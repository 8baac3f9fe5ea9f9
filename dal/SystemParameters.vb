''' <summary>
''' The typed DataSet of SystemParameterConvertor: the SystemParameter table.
''' </summary>
Public Class SystemParameters
    Inherits DataSet

    ''' <summary>
    ''' The constructor builds the whole schema in memory, so a new instance starts with one empty
    ''' SystemParameter table. DataSetName is also the root element name when the set is written to
    ''' or read from XML.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "SystemParameters"
        Me.Tables.Add(New SystemParameterDataTable())
    End Sub

    Public ReadOnly Property SystemParameter() As SystemParameterDataTable
        Get
            ' Looks the table up by its name string on each call. If the name given in the table
            ' constructor changes, Tables returns Nothing here, and callers fail later with a null
            ' reference rather than at compile time.
            Return CType(Me.Tables("SystemParameter"), SystemParameterDataTable)
        End Get
    End Property

    Public Class SystemParameterDataTable
        Inherits TypedTable(Of SystemParameterRow)

        Public Sub New()
            ' Columns go in as name and type pairs and are added in this order, so ID is ordinal 0
            ' and ModifyDt ordinal 13. Every column except ID accepts DBNull, because only the
            ' primary key set below turns that off.
            MyBase.New("SystemParameter", _
                "ID", GetType(Guid), _
                "Name", GetType(String), _
                "IntegerValue", GetType(Integer), _
                "DecimalValue", GetType(Decimal), _
                "CharacterValue", GetType(String), _
                "PairMax", GetType(Decimal), _
                "PairMin", GetType(Decimal), _
                "Description", GetType(String), _
                "CanEditIn", GetType(Boolean), _
                "ParameterTypeCd", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date))
            ' Making ID the primary key also makes it unique and non-null. Adding a second row
            ' with the same Guid throws a ConstraintException, and FindByID can search on it.
            Me.KeyOnID()
        End Sub

        Public Sub AddSystemParameterRow(ByVal row As SystemParameterRow)
            ' Rows.Add checks the key here. The row must come from this table's NewRow, cast to
            ' SystemParameterRow; a row made by another table, or one already added, is rejected.
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class SystemParameterRow
        Inherits DataRow

        ''' <summary>
        ''' TypedTable reaches this Friend constructor by reflection with non-public binding, so the
        ''' single DataRowBuilder parameter must stay as it is for new rows to be built.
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

        ''' <summary>
        ''' The getter converts the stored object to Integer, so reading it while the column holds
        ''' DBNull fails. Call IsIntegerValueNull first; the other columns with Is...Null pairs work
        ''' the same way.
        ''' </summary>
        Public Property IntegerValue() As Integer
            Get
                Return Me("IntegerValue")
            End Get
            Set(ByVal value As Integer)
                Me("IntegerValue") = value
            End Set
        End Property

        Public Property DecimalValue() As Decimal
            Get
                Return Me("DecimalValue")
            End Get
            Set(ByVal value As Decimal)
                Me("DecimalValue") = value
            End Set
        End Property

        Public Property CharacterValue() As String
            Get
                Return Me("CharacterValue")
            End Get
            Set(ByVal value As String)
                Me("CharacterValue") = value
            End Set
        End Property

        Public Property PairMax() As Decimal
            Get
                Return Me("PairMax")
            End Get
            Set(ByVal value As Decimal)
                Me("PairMax") = value
            End Set
        End Property

        Public Property PairMin() As Decimal
            Get
                Return Me("PairMin")
            End Get
            Set(ByVal value As Decimal)
                Me("PairMin") = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return Me("Description")
            End Get
            Set(ByVal value As String)
                Me("Description") = value
            End Set
        End Property

        ''' <summary>
        ''' There are no null helpers for CanEditIn, yet the column still accepts DBNull. A row
        ''' loaded with null here makes this getter fail on its conversion to Boolean.
        ''' </summary>
        Public Property CanEditIn() As Boolean
            Get
                Return Me("CanEditIn")
            End Get
            Set(ByVal value As Boolean)
                Me("CanEditIn") = value
            End Set
        End Property

        Public Property ParameterTypeCd() As String
            Get
                Return Me("ParameterTypeCd")
            End Get
            Set(ByVal value As String)
                Me("ParameterTypeCd") = value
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

        Public Function IsIntegerValueNull() As Boolean
            Return Me.IsNull("IntegerValue")
        End Function

        ''' <summary>
        ''' Convert.DBNull is the marker that DataRow.IsNull tests for, so after this call
        ''' IsIntegerValueNull returns True until a value is set again.
        ''' </summary>
        Public Sub SetIntegerValueNull()
            Me("IntegerValue") = Convert.DBNull
        End Sub

        Public Function IsDecimalValueNull() As Boolean
            Return Me.IsNull("DecimalValue")
        End Function

        Public Sub SetDecimalValueNull()
            Me("DecimalValue") = Convert.DBNull
        End Sub

        Public Function IsCharacterValueNull() As Boolean
            Return Me.IsNull("CharacterValue")
        End Function

        Public Sub SetCharacterValueNull()
            Me("CharacterValue") = Convert.DBNull
        End Sub

        Public Function IsPairMaxNull() As Boolean
            Return Me.IsNull("PairMax")
        End Function

        Public Sub SetPairMaxNull()
            Me("PairMax") = Convert.DBNull
        End Sub

        Public Function IsPairMinNull() As Boolean
            Return Me.IsNull("PairMin")
        End Function

        Public Sub SetPairMinNull()
            Me("PairMin") = Convert.DBNull
        End Sub

        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull("Description")
        End Function

        Public Sub SetDescriptionNull()
            Me("Description") = Convert.DBNull
        End Sub

        ''' <summary>
        ''' Without this check, the String getter also fails when ParameterTypeCd holds DBNull,
        ''' because it converts the stored object before returning it.
        ''' </summary>
        Public Function IsParameterTypeCdNull() As Boolean
            Return Me.IsNull("ParameterTypeCd")
        End Function

        Public Sub SetParameterTypeCdNull()
            Me("ParameterTypeCd") = Convert.DBNull
        End Sub

    End Class

End Class
