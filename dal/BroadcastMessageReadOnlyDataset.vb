''' <summary>
''' The typed DataSet of BroadcastMessageReadOnlyConvertor: the BroadcastMessageReadOnly table.
''' </summary>
Public Class BroadcastMessageReadOnlyDataset
    Inherits DataSet

    ''' <summary>
    ''' The one table is added here so the typed property can resolve it.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "BroadcastMessageReadOnlyDataset"
        Me.Tables.Add(New BroadcastMessageReadOnlyDataTable())
    End Sub

    Public ReadOnly Property BroadcastMessageReadOnly() As BroadcastMessageReadOnlyDataTable
        Get
            ' The table is found by name and comes back as Nothing until it is added.
            Return CType(Me.Tables("BroadcastMessageReadOnly"), BroadcastMessageReadOnlyDataTable)
        End Get
    End Property

    Public Class BroadcastMessageReadOnlyDataTable
        Inherits TypedTable(Of BroadcastMessageReadOnlyRow)

        Public Sub New()
            ' This table has no KeyOnID call and no row-adding helper, so nothing here marks ID as
            ' a key or stops duplicate IDs.
            MyBase.New("BroadcastMessageReadOnly", _
                "ID", GetType(Guid), _
                "Body", GetType(String), _
                "UserID", GetType(String), _
                "StartDtTm", GetType(DateTimeOffset), _
                "EndDtTm", GetType(DateTimeOffset))
        End Sub

    End Class

    Public Class BroadcastMessageReadOnlyRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                ' The ID is unboxed from Object, and a DBNull value throws InvalidCastException.
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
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

        Public Property UserID() As String
            Get
                ' UserID is a String column with no null helper. Converting DBNull to String
                ' throws rather than returning Nothing.
                Return Me("UserID")
            End Get
            Set(ByVal value As String)
                Me("UserID") = value
            End Set
        End Property

        Public Property StartDtTm() As DateTimeOffset
            Get
                Return Me("StartDtTm")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("StartDtTm") = value
            End Set
        End Property

        Public Property EndDtTm() As DateTimeOffset
            Get
                ' Reading EndDtTm throws when it holds DBNull, so test IsEndDtTmNull first.
                Return Me("EndDtTm")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("EndDtTm") = value
            End Set
        End Property

        ''' <summary>
        ''' This wraps DataRow.IsNull by column name. An unknown name raises ArgumentException.
        ''' </summary>
        Public Function IsEndDtTmNull() As Boolean
            Return Me.IsNull("EndDtTm")
        End Function

    End Class

End Class
