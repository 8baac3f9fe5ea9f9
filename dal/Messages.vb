''' <summary>
''' The typed DataSet of MessageConvertor: the Message table.
''' </summary>
Public Class Messages
    Inherits DataSet

    ''' <summary>
    ''' The table is registered in the constructor, so every Messages instance already holds its
    ''' Message table and the Message property can find it by name without any other setup.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "Messages"
        Me.Tables.Add(New MessageDataTable())
    End Sub

    Public ReadOnly Property Message() As MessageDataTable
        Get
            ' Tables returns Nothing for a name it does not hold, and CType of Nothing gives
            ' Nothing. If this string stops matching the name the table is registered under, the
            ' property returns Nothing instead of throwing.
            Return CType(Me.Tables("Message"), MessageDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Column types are fixed here, and each MessageRow property converts the row value to the same
    ''' type. Changing a column type therefore means changing the matching row property too.
    ''' </summary>
    Public Class MessageDataTable
        Inherits TypedTable(Of MessageRow)

        Public Sub New()
            ' After the table name, the arguments come in name/type pairs, twelve columns in all.
            ' PostedDt and ExpirationDt are DateTimeOffset, so they keep their UTC offset.
            ' InsertDt and ModifyDt are plain Date and carry no offset.
            MyBase.New("Message", _
                "ID", GetType(Guid), _
                "Title", GetType(String), _
                "CategoryCd", GetType(String), _
                "HighPriorityIn", GetType(Boolean), _
                "PostedDt", GetType(DateTimeOffset), _
                "ExpirationDt", GetType(DateTimeOffset), _
                "Body", GetType(String), _
                "BusinessServiceCd", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        Public Sub AddMessageRow(ByVal row As MessageRow)
            ' DataRowCollection.Add throws ArgumentException for a row that already belongs to
            ' this table or to another one. The row must therefore be created by this table and
            ' added only once.
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class MessageRow
        Inherits DataRow

        ''' <summary>
        ''' DataRow has no public constructor, so rows are built by their table through a
        ''' DataRowBuilder. Friend keeps code outside this assembly from calling this constructor
        ''' directly.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                ' The indexer returns Object, and the getter converts it implicitly to the
                ' property type. If the column holds DBNull, that conversion throws
                ' InvalidCastException.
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

        Public Property CategoryCd() As String
            Get
                Return Me("CategoryCd")
            End Get
            Set(ByVal value As String)
                Me("CategoryCd") = value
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

        Public Property PostedDt() As DateTimeOffset
            Get
                Return Me("PostedDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("PostedDt") = value
            End Set
        End Property

        ''' <summary>
        ''' ExpirationDt is one of the two Message columns with a null pair. Call IsExpirationDtNull
        ''' before reading this property, because the getter throws on DBNull instead of returning a
        ''' default value.
        ''' </summary>
        Public Property ExpirationDt() As DateTimeOffset
            Get
                Return Me("ExpirationDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("ExpirationDt") = value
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

        Public Property BusinessServiceCd() As String
            Get
                Return Me("BusinessServiceCd")
            End Get
            Set(ByVal value As String)
                Me("BusinessServiceCd") = value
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

        Public Function IsExpirationDtNull() As Boolean
            Return Me.IsNull("ExpirationDt")
        End Function

        ''' <summary>
        ''' This stores Convert.DBNull, which is how a DataRow marks a column as empty. Passing
        ''' Nothing through the typed setter would store default(DateTimeOffset), a real date, not a
        ''' null.
        ''' </summary>
        Public Sub SetExpirationDtNull()
            Me("ExpirationDt") = Convert.DBNull
        End Sub

        Public Function IsBusinessServiceCdNull() As Boolean
            Return Me.IsNull("BusinessServiceCd")
        End Function

        ''' <summary>
        ''' Use this method to clear BusinessServiceCd, and use IsBusinessServiceCdNull before
        ''' reading the property, since its getter throws on DBNull.
        ''' </summary>
        Public Sub SetBusinessServiceCdNull()
            Me("BusinessServiceCd") = Convert.DBNull
        End Sub

    End Class

End Class
