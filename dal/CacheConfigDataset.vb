''' <summary>
''' The typed DataSet of CacheConfigConvertor: the CacheConfig table.
''' </summary>
Public Class CacheConfigDataset
    Inherits DataSet

    ''' <summary>
    ''' The table is added here so the CacheConfig property and the table's key setup exist before
    ''' any rows are added.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "CacheConfigDataset"
        Me.Tables.Add(New CacheConfigDataTable())
    End Sub

    Public ReadOnly Property CacheConfig() As CacheConfigDataTable
        Get
            ' The table is found by name and gives Nothing until it is added.
            Return CType(Me.Tables("CacheConfig"), CacheConfigDataTable)
        End Get
    End Property

    Public Class CacheConfigDataTable
        Inherits TypedTable(Of CacheConfigRow)

        Public Sub New()
            ' CCVersionNr is a Byte column, so it only holds 0 to 255. CheckOnStart and InMemory
            ' are Boolean columns.
            MyBase.New("CacheConfig", _
                "ID", GetType(Guid), _
                "CacheKey", GetType(String), _
                "CheckOnStart", GetType(Boolean), _
                "CacheType", GetType(String), _
                "InMemory", GetType(Boolean), _
                "CCVersionNr", GetType(Byte))
            ' This runs once MyBase.New has returned, after the columns are created.
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' Rows.Add throws ArgumentException for a row that already belongs to a table, so build
        ''' the row with this table's NewRow.
        ''' </summary>
        Public Sub AddCacheConfigRow(ByVal row As CacheConfigRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class CacheConfigRow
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

        Public Property CacheKey() As String
            Get
                Return Me("CacheKey")
            End Get
            Set(ByVal value As String)
                Me("CacheKey") = value
            End Set
        End Property

        Public Property CheckOnStart() As Boolean
            Get
                ' A DBNull flag throws InvalidCastException on the conversion to Boolean, and no
                ' IsCheckOnStartNull helper exists.
                Return Me("CheckOnStart")
            End Get
            Set(ByVal value As Boolean)
                Me("CheckOnStart") = value
            End Set
        End Property

        Public Property CacheType() As String
            Get
                Return Me("CacheType")
            End Get
            Set(ByVal value As String)
                Me("CacheType") = value
            End Set
        End Property

        Public Property InMemory() As Boolean
            Get
                ' InMemory is narrowed from Object to Boolean and has no null helper.
                Return Me("InMemory")
            End Get
            Set(ByVal value As Boolean)
                Me("InMemory") = value
            End Set
        End Property

        Public Property CCVersionNr() As Byte
            Get
                ' The stored value comes back as a Byte from 0 to 255. The setter's Byte parameter
                ' means no out-of-range value can be written through it.
                Return Me("CCVersionNr")
            End Get
            Set(ByVal value As Byte)
                Me("CCVersionNr") = value
            End Set
        End Property

    End Class

End Class
