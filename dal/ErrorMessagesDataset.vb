''' <summary>
''' The typed DataSet of ErrorMessageConvertor: the ErrorMessage table.
''' </summary>
Public Class ErrorMessagesDataset
    Inherits DataSet

    ''' <summary>
    ''' Names the set for XML output and adds ErrorMessage as the single table this constructor
    ''' creates; the ErrorMessage property finds it again by that name, so the two strings must
    ''' match.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "ErrorMessagesDataset"
        Me.Tables.Add(New ErrorMessageDataTable())
    End Sub

    Public ReadOnly Property ErrorMessage() As ErrorMessageDataTable
        Get
            Return CType(Me.Tables("ErrorMessage"), ErrorMessageDataTable)
        End Get
    End Property

    Public Class ErrorMessageDataTable
        Inherits TypedTable(Of ErrorMessageRow)

        Public Sub New()
            ' Name and type pairs; the row properties address columns by these strings.
            ' MessageBoxType is a Long and Resolution a String, and these two are the only columns
            ' given null tests in the row.
            MyBase.New("ErrorMessage", _
                "ID", GetType(Guid), _
                "PublicErrorCd", GetType(Integer), _
                "PublicErrorDc", GetType(String), _
                "Resolution", GetType(String), _
                "MessageBoxType", GetType(Long), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' The row must be a detached ErrorMessageRow made by this table; Rows.Add throws
        ''' ArgumentException when the row already belongs to this or another table, and any
        ''' constraint on the table is checked at this point.
        ''' </summary>
        Public Sub AddErrorMessageRow(ByVal row As ErrorMessageRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class ErrorMessageRow
        Inherits DataRow

        ''' <summary>
        ''' Friend, so rows are created only through this table, which supplies the DataRowBuilder.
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

        Public Property PublicErrorCd() As Integer
            Get
                Return Me("PublicErrorCd")
            End Get
            Set(ByVal value As Integer)
                Me("PublicErrorCd") = value
            End Set
        End Property

        Public Property PublicErrorDc() As String
            Get
                Return Me("PublicErrorDc")
            End Get
            Set(ByVal value As String)
                Me("PublicErrorDc") = value
            End Set
        End Property

        Public Property Resolution() As String
            Get
                Return Me("Resolution")
            End Get
            Set(ByVal value As String)
                Me("Resolution") = value
            End Set
        End Property

        Public Property MessageBoxType() As Long
            Get
                Return Me("MessageBoxType")
            End Get
            Set(ByVal value As Long)
                Me("MessageBoxType") = value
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
        ''' Resolution may hold DBNull, so test here before reading it, because the typed getter
        ''' fails on DBNull. After SetResolutionNull this returns True until a string is assigned
        ''' again.
        ''' </summary>
        Public Function IsResolutionNull() As Boolean
            Return Me.IsNull("Resolution")
        End Function

        Public Sub SetResolutionNull()
            Me("Resolution") = Convert.DBNull
        End Sub

        Public Function IsMessageBoxTypeNull() As Boolean
            Return Me.IsNull("MessageBoxType")
        End Function

        ''' <summary>
        ''' Convert.DBNull is DBNull.Value; since a Long cannot be null, this is the only way to
        ''' clear MessageBoxType through the typed row.
        ''' </summary>
        Public Sub SetMessageBoxTypeNull()
            Me("MessageBoxType") = Convert.DBNull
        End Sub

    End Class

End Class
