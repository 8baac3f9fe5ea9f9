''' <summary>
''' The typed DataSet of BatchLogResultConvertor: the BatchLogResult table.
''' </summary>
Public Class BatchLogResultDataset
    Inherits DataSet

    ''' <summary>
    ''' The single table is added here so that the BatchLogResult property can resolve it by name.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "BatchLogResultDataset"
        Me.Tables.Add(New BatchLogResultDataTable())
    End Sub

    Public ReadOnly Property BatchLogResult() As BatchLogResultDataTable
        Get
            ' This is a name lookup: it gives Nothing until the table is added, and it depends on
            ' this string matching the table's own name.
            Return CType(Me.Tables("BatchLogResult"), BatchLogResultDataTable)
        End Get
    End Property

    Public Class BatchLogResultDataTable
        Inherits TypedTable(Of BatchLogResultRow)

        Public Sub New()
            ' There are seven columns, and SortOrder is stored as a byte array. This table has no
            ' KeyOnID call and no row-adding helper, unlike the keyed tables.
            MyBase.New("BatchLogResult", _
                "ID", GetType(Guid), _
                "BatchCd", GetType(String), _
                "RecordCd", GetType(String), _
                "InsertDt", GetType(Date), _
                "Detail", GetType(String), _
                "SortOrder", GetType(Byte()), _
                "GroupId", GetType(Guid))
        End Sub

    End Class

    Public Class BatchLogResultRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                ' The Guid is unboxed from the stored Object. There is no IsIDNull helper, and a
                ' DBNull ID throws InvalidCastException.
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property BatchCd() As String
            Get
                Return Me("BatchCd")
            End Get
            Set(ByVal value As String)
                Me("BatchCd") = value
            End Set
        End Property

        Public Property RecordCd() As String
            Get
                Return Me("RecordCd")
            End Get
            Set(ByVal value As String)
                Me("RecordCd") = value
            End Set
        End Property

        Public Property InsertDt() As Date
            Get
                ' InsertDt is a Date column with no null helper, so a DBNull value throws on read.
                Return Me("InsertDt")
            End Get
            Set(ByVal value As Date)
                Me("InsertDt") = value
            End Set
        End Property

        Public Property Detail() As String
            Get
                ' Detail may hold DBNull. Check IsDetailNull first, because the String conversion
                ' throws on DBNull.
                Return Me("Detail")
            End Get
            Set(ByVal value As String)
                Me("Detail") = value
            End Set
        End Property

        Public Property SortOrder() As Byte()
            Get
                ' A DBNull field fails the Byte() conversion with InvalidCastException, so test
                ' IsSortOrderNull before reading.
                Return Me("SortOrder")
            End Get
            Set(ByVal value As Byte())
                Me("SortOrder") = value
            End Set
        End Property

        Public Property GroupId() As Guid
            Get
                ' GroupId is a structure, so it cannot come back as Nothing. A DBNull field throws
                ' instead, which is the case IsGroupIdNull guards.
                Return Me("GroupId")
            End Get
            Set(ByVal value As Guid)
                Me("GroupId") = value
            End Set
        End Property

        ''' <summary>
        ''' This wraps DataRow.IsNull by column name. A misspelt name raises ArgumentException
        ''' rather than returning False.
        ''' </summary>
        Public Function IsDetailNull() As Boolean
            Return Me.IsNull("Detail")
        End Function

        Public Function IsSortOrderNull() As Boolean
            Return Me.IsNull("SortOrder")
        End Function

        Public Function IsGroupIdNull() As Boolean
            Return Me.IsNull("GroupId")
        End Function

    End Class

End Class
