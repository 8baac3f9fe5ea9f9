''' <summary>
''' The typed DataSet of BroadCastMessageConvertor: the BroadcastMessage table.
''' </summary>
Public Class BroadcastMessageDataset
    Inherits DataSet

    ''' <summary>
    ''' The constructor adds the table first, so the typed property and the table's own key setup
    ''' are in place before any row is added.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "BroadcastMessageDataset"
        Me.Tables.Add(New BroadcastMessageDataTable())
    End Sub

    Public ReadOnly Property BroadcastMessage() As BroadcastMessageDataTable
        Get
            ' The table is found by name and comes back as Nothing if it has not been added.
            Return CType(Me.Tables("BroadcastMessage"), BroadcastMessageDataTable)
        End Get
    End Property

    Public Class BroadcastMessageDataTable
        Inherits TypedTable(Of BroadcastMessageRow)

        Public Sub New()
            ' StartDtTm and EndDtTm are DateTimeOffset columns, which keep the UTC offset, while
            ' InsertDt and ModifyDt are plain Date columns.
            MyBase.New("BroadcastMessage", _
                "ID", GetType(Guid), _
                "Title", GetType(String), _
                "Body", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date), _
                "StartDtTm", GetType(DateTimeOffset), _
                "EndDtTm", GetType(DateTimeOffset))
            ' This runs after MyBase.New returns, by which point the base constructor has created
            ' all the columns above.
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' DataRowCollection.Add throws ArgumentNullException for Nothing and ArgumentException for
        ''' a row that already belongs to a table. Build the row with this table's NewRow.
        ''' </summary>
        Public Sub AddBroadcastMessageRow(ByVal row As BroadcastMessageRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class BroadcastMessageRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                ' The ID is unboxed from Object, and a DBNull ID throws InvalidCastException.
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return Me("Title")
            End Get
            Set(ByVal value As String)
                Me("Title") = value
            End Set
        End Property

        Public Property Body() As String
            Get
                Return Me("Body")
            End Get
            Set(ByVal value As String)
                Me("Body") = value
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

        Public Property StartDtTm() As DateTimeOffset
            Get
                ' StartDtTm has no null helper, so a DBNull start time throws on read.
                Return Me("StartDtTm")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("StartDtTm") = value
            End Set
        End Property

        Public Property EndDtTm() As DateTimeOffset
            Get
                ' EndDtTm may be DBNull. Test IsEndDtTmNull first, because the conversion to
                ' DateTimeOffset throws on DBNull.
                Return Me("EndDtTm")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("EndDtTm") = value
            End Set
        End Property

        Public Function IsEndDtTmNull() As Boolean
            Return Me.IsNull("EndDtTm")
        End Function

        ''' <summary>
        ''' The typed setter takes a non-nullable DateTimeOffset, so this is the only way through
        ''' this class to clear the end time. Afterwards IsEndDtTmNull returns True and the getter
        ''' throws.
        ''' </summary>
        Public Sub SetEndDtTmNull()
            Me("EndDtTm") = Convert.DBNull
        End Sub

    End Class

End Class
