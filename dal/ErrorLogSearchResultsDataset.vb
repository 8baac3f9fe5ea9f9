''' <summary>
''' The typed DataSet of ErrorLogSearchConvertor: the SearchErrorLogs table.
''' </summary>
Public Class ErrorLogSearchResultsDataset
    Inherits DataSet

    ''' <summary>
    ''' Gives the set the name it reports and that becomes the root element when the set is written
    ''' as XML, then adds SearchErrorLogs as the one table this constructor creates; no relation is
    ''' defined in this set.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "ErrorLogSearchResultsDataset"
        Me.Tables.Add(New SearchErrorLogsDataTable())
    End Sub

    Public ReadOnly Property SearchErrorLogs() As SearchErrorLogsDataTable
        Get
            ' Finds the table by the name string given to its base constructor, so the two strings
            ' must stay identical; if they differ, Tables returns Nothing and this property yields
            ' Nothing, which only fails later at the first member access.
            Return CType(Me.Tables("SearchErrorLogs"), SearchErrorLogsDataTable)
        End Get
    End Property

    Public Class SearchErrorLogsDataTable
        Inherits TypedTable(Of SearchErrorLogsRow)

        Public Sub New()
            ' Columns are passed as name and type pairs, and each row property below reads and
            ' writes its column by the same string, so renaming a column here means renaming it in
            ' the matching getter and setter. Unlike ErrorMessage and FoodRule, this table makes
            ' no KeyOnID call.
            MyBase.New("SearchErrorLogs", _
                "ID", GetType(Guid), _
                "FFIDGrouping", GetType(Integer), _
                "StackTrace", GetType(String), _
                "ErrorLogType", GetType(String), _
                "Description", GetType(String), _
                "Computer", GetType(String), _
                "Name", GetType(String), _
                "SessionID", GetType(Guid), _
                "Source", GetType(String), _
                "SystemName", GetType(String), _
                "Status", GetType(String), _
                "UserID", GetType(String), _
                "ErrorDt", GetType(Date), _
                "InsertDt", GetType(Date), _
                "DBSource", GetType(String))
        End Sub

    End Class

    Public Class SearchErrorLogsRow
        Inherits DataRow

        ''' <summary>
        ''' Friend, so code outside this assembly cannot create a row directly; ADO.NET hands out a
        ''' DataRowBuilder only when a row is made through its table.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Every property of this row reads and writes by column name through the DataRow indexer;
        ''' the getter converts the stored Object to the declared type, so a column holding DBNull
        ''' raises InvalidCastException instead of returning a default.
        ''' </summary>
        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property FFIDGrouping() As Integer
            Get
                Return Me("FFIDGrouping")
            End Get
            Set(ByVal value As Integer)
                Me("FFIDGrouping") = value
            End Set
        End Property

        Public Property StackTrace() As String
            Get
                Return Me("StackTrace")
            End Get
            Set(ByVal value As String)
                Me("StackTrace") = value
            End Set
        End Property

        Public Property ErrorLogType() As String
            Get
                Return Me("ErrorLogType")
            End Get
            Set(ByVal value As String)
                Me("ErrorLogType") = value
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

        Public Property Computer() As String
            Get
                Return Me("Computer")
            End Get
            Set(ByVal value As String)
                Me("Computer") = value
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
        ''' SessionID can be DBNull, as IsSessionIDNull shows, and a Guid has no null value, so a
        ''' row without a session must be tested with that function rather than read.
        ''' </summary>
        Public Property SessionID() As Guid
            Get
                Return Me("SessionID")
            End Get
            Set(ByVal value As Guid)
                Me("SessionID") = value
            End Set
        End Property

        Public Property Source() As String
            Get
                Return Me("Source")
            End Get
            Set(ByVal value As String)
                Me("Source") = value
            End Set
        End Property

        Public Property SystemName() As String
            Get
                Return Me("SystemName")
            End Get
            Set(ByVal value As String)
                Me("SystemName") = value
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

        Public Property UserID() As String
            Get
                Return Me("UserID")
            End Get
            Set(ByVal value As String)
                Me("UserID") = value
            End Set
        End Property

        Public Property ErrorDt() As Date
            Get
                Return Me("ErrorDt")
            End Get
            Set(ByVal value As Date)
                Me("ErrorDt") = value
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
        ''' DBSource, like FFIDGrouping, ErrorDt and InsertDt, has no null test here, so the row
        ''' must carry a value before it is read.
        ''' </summary>
        Public Property DBSource() As String
            Get
                Return Me("DBSource")
            End Get
            Set(ByVal value As String)
                Me("DBSource") = value
            End Set
        End Property

        ''' <summary>
        ''' The null tests cover exactly six columns: StackTrace, ErrorLogType, Description,
        ''' SessionID, Status and UserID. Call the matching one before reading the property; for
        ''' example, when IsStackTraceNull returns True, reading StackTrace throws.
        ''' </summary>
        Public Function IsStackTraceNull() As Boolean
            Return Me.IsNull("StackTrace")
        End Function

        Public Function IsErrorLogTypeNull() As Boolean
            Return Me.IsNull("ErrorLogType")
        End Function

        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull("Description")
        End Function

        Public Function IsSessionIDNull() As Boolean
            Return Me.IsNull("SessionID")
        End Function

        Public Function IsStatusNull() As Boolean
            Return Me.IsNull("Status")
        End Function

        Public Function IsUserIDNull() As Boolean
            Return Me.IsNull("UserID")
        End Function

    End Class

End Class
