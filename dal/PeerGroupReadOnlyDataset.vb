''' <summary>
''' The typed DataSet of PeerGroupReadOnlyConvertor: the PeerGroup table.
''' </summary>
Public Class PeerGroupReadOnlyDataset
    Inherits DataSet

    ''' <summary>
    ''' The constructor registers the PeerGroup table, so the PeerGroup property can find it by
    ''' name.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "PeerGroupReadOnlyDataset"
        Me.Tables.Add(New PeerGroupDataTable())
    End Sub

    Public ReadOnly Property PeerGroup() As PeerGroupDataTable
        Get
            ' This returns Nothing, not an error, if this string stops matching the table's
            ' registered name.
            Return CType(Me.Tables("PeerGroup"), PeerGroupDataTable)
        End Get
    End Property

    Public Class PeerGroupDataTable
        Inherits TypedTable(Of PeerGroupRow)

        Public Sub New()
            ' There are seven columns. PeerGroupNumber is a Byte column, so it holds only 0 to
            ' 255.
            MyBase.New("PeerGroup", _
                "ID", GetType(Guid), _
                "PeerGroupNumber", GetType(Byte), _
                "Status", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        Public Sub AddPeerGroupRow(ByVal row As PeerGroupRow)
            ' Adding a row that already belongs to this or another table throws ArgumentException,
            ' so each row is added once, to the table that created it.
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class PeerGroupRow
        Inherits DataRow

        ''' <summary>
        ''' Rows are created by the table through a DataRowBuilder, and Friend keeps this
        ''' constructor out of reach outside the assembly.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                ' No column in this table has an IsNull check, so every getter here throws
                ' InvalidCastException if its column holds DBNull.
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property PeerGroupNumber() As Byte
            Get
                Return Me("PeerGroupNumber")
            End Get
            Set(ByVal value As Byte)
                ' The setter takes a Byte, so a caller passing an Integer such as 256 gets an
                ' OverflowException at the conversion, before the row is touched.
                Me("PeerGroupNumber") = value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return Me("Status")
            End Get
            Set(ByVal value As String)
                ' Status is stored as free text; no set of allowed values is checked here.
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

End Class
