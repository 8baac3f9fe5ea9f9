''' <summary>
''' The typed DataSet of MessagesReadOnlyConvertor: the MessageReadOnly table.
''' </summary>
Public Class MessagesReadOnlyDataset
    Inherits DataSet

    ''' <summary>
    ''' The constructor registers the MessageReadOnly table, so the property below can find it.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "MessagesReadOnlyDataset"
        Me.Tables.Add(New MessageReadOnlyDataTable())
    End Sub

    Public ReadOnly Property MessageReadOnly() As MessageReadOnlyDataTable
        Get
            ' This returns Nothing rather than throwing if this string differs from the name the
            ' table was registered under.
            Return CType(Me.Tables("MessageReadOnly"), MessageReadOnlyDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Unlike the Message table, this one gets no KeyOnID call and no typed Add method, so rows go
    ''' in through its Rows collection.
    ''' </summary>
    Public Class MessageReadOnlyDataTable
        Inherits TypedTable(Of MessageReadOnlyRow)

        Public Sub New()
            ' The columns differ from the Message table: Category replaces CategoryCd, and
            ' PostedDate is a String column, not a date.
            MyBase.New("MessageReadOnly", _
                "ID", GetType(Guid), _
                "Title", GetType(String), _
                "Category", GetType(String), _
                "HighPriorityIn", GetType(Boolean), _
                "Body", GetType(String), _
                "PostedDate", GetType(String))
        End Sub

    End Class

    Public Class MessageReadOnlyRow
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

        Public Property Title() As String
            Get
                Return Me("Title")
            End Get
            Set(ByVal value As String)
                Me("Title") = value
            End Set
        End Property

        Public Property Category() As String
            Get
                Return Me("Category")
            End Get
            Set(ByVal value As String)
                Me("Category") = value
            End Set
        End Property

        Public Property HighPriorityIn() As Boolean
            Get
                Return Me("HighPriorityIn")
            End Get
            Set(ByVal value As Boolean)
                Me("HighPriorityIn") = value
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

        ''' <summary>
        ''' PostedDate holds text, so sorting or filtering on it compares strings. For example, a
        ''' value starting "10" orders before one starting "9".
        ''' </summary>
        Public Property PostedDate() As String
            Get
                ' This is the only column in this table with a null check. Call IsPostedDateNull
                ' first, because the getter throws on DBNull.
                Return Me("PostedDate")
            End Get
            Set(ByVal value As String)
                Me("PostedDate") = value
            End Set
        End Property

        Public Function IsPostedDateNull() As Boolean
            Return Me.IsNull("PostedDate")
        End Function

    End Class

End Class
