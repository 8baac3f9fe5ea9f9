''' <summary>
''' The typed DataSet of StaffPersonSearchResultConvertor: the StaffPersonSearchResult table.
''' </summary>
Public Class UserSearchResultsDataset
    Inherits DataSet

    ''' <summary>
    ''' Builds the schema at construction, so StaffPersonSearchResult can be read as soon as the
    ''' DataSet exists. DataSetName also becomes the root element name when the set is written as
    ''' XML.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "UserSearchResultsDataset"
        Me.Tables.Add(New StaffPersonSearchResultDataTable())
    End Sub

    ''' <summary>
    ''' Looks the table up by name on every call and casts it. The string must match the name given
    ''' in the table's constructor; otherwise the lookup finds nothing and the property returns
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property StaffPersonSearchResult() As StaffPersonSearchResultDataTable
        Get
            Return CType(Me.Tables("StaffPersonSearchResult"), StaffPersonSearchResultDataTable)
        End Get
    End Property

    Public Class StaffPersonSearchResultDataTable
        Inherits TypedTable(Of StaffPersonSearchResultRow)

        Public Sub New()
            ' Columns go to the base constructor as alternating name and type arguments. Each name
            ' must match the string a row property below uses, because the DataRow indexer throws
            ' on an unknown column name.
            MyBase.New("StaffPersonSearchResult", _
                "ID", GetType(Guid), _
                "UserId", GetType(String), _
                "FirstName", GetType(String), _
                "MiddleInitial", GetType(String), _
                "LastName", GetType(String), _
                "LastNameSuffix", GetType(String), _
                "LockedIn", GetType(Boolean), _
                "Status", GetType(String), _
                "LocalAgencies", GetType(String))
        End Sub

    End Class

    Public Class StaffPersonSearchResultRow
        Inherits DataRow

        ''' <summary>
        ''' The constructor is Friend, and outside code cannot create a DataRowBuilder, so rows come
        ''' only from the table when it makes a new row.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Each getter converts the column's Object value to the property type at run time. If the
        ''' column holds DBNull, that conversion throws, so where a matching Is...Null function
        ''' exists, call it first.
        ''' </summary>
        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property UserId() As String
            Get
                Return Me("UserId")
            End Get
            Set(ByVal value As String)
                Me("UserId") = value
            End Set
        End Property

        Public Property FirstName() As String
            Get
                Return Me("FirstName")
            End Get
            Set(ByVal value As String)
                Me("FirstName") = value
            End Set
        End Property

        Public Property MiddleInitial() As String
            Get
                Return Me("MiddleInitial")
            End Get
            Set(ByVal value As String)
                Me("MiddleInitial") = value
            End Set
        End Property

        Public Property LastName() As String
            Get
                Return Me("LastName")
            End Get
            Set(ByVal value As String)
                Me("LastName") = value
            End Set
        End Property

        Public Property LastNameSuffix() As String
            Get
                Return Me("LastNameSuffix")
            End Get
            Set(ByVal value As String)
                Me("LastNameSuffix") = value
            End Set
        End Property

        Public Property LockedIn() As Boolean
            Get
                Return Me("LockedIn")
            End Get
            Set(ByVal value As Boolean)
                Me("LockedIn") = value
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

        Public Property LocalAgencies() As String
            Get
                Return Me("LocalAgencies")
            End Get
            Set(ByVal value As String)
                Me("LocalAgencies") = value
            End Set
        End Property

        ''' <summary>
        ''' Tests the column for DBNull. Call this before reading UserId, whose getter throws on a
        ''' null column; the other Is...Null functions below follow the same rule for their own
        ''' columns.
        ''' </summary>
        Public Function IsUserIdNull() As Boolean
            Return Me.IsNull("UserId")
        End Function

        Public Function IsFirstNameNull() As Boolean
            Return Me.IsNull("FirstName")
        End Function

        Public Function IsMiddleInitialNull() As Boolean
            Return Me.IsNull("MiddleInitial")
        End Function

        Public Function IsLastNameNull() As Boolean
            Return Me.IsNull("LastName")
        End Function

        Public Function IsLastNameSuffixNull() As Boolean
            Return Me.IsNull("LastNameSuffix")
        End Function

        Public Function IsLocalAgenciesNull() As Boolean
            Return Me.IsNull("LocalAgencies")
        End Function

    End Class

End Class
