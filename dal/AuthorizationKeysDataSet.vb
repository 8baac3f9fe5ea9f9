''' <summary>
''' The typed DataSet of AuthorizationKeysConvertor: the AuthorizationKeys table, which has no ID.
''' </summary>
Public Class AuthorizationKeysDataSet
    Inherits DataSet

    ''' <summary>
    ''' Adding the table here, before anything reads it, is what lets the AuthorizationKeys property
    ''' find it by name once construction ends.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "AuthorizationKeysDataSet"
        Me.Tables.Add(New AuthorizationKeysDataTable())
    End Sub

    Public ReadOnly Property AuthorizationKeys() As AuthorizationKeysDataTable
        Get
            ' The table is found by name, so this string must match the name given to the table's
            ' base constructor. A missing table yields Nothing, and a table of another type throws
            ' InvalidCastException.
            Return CType(Me.Tables("AuthorizationKeys"), AuthorizationKeysDataTable)
        End Get
    End Property

    Public Class AuthorizationKeysDataTable
        Inherits TypedTable(Of AuthorizationKeysRow)

        Public Sub New()
            ' Columns are passed as name and type pairs, and the row properties read these exact
            ' names. No KeyOnID call follows, so nothing here marks a key column.
            MyBase.New("AuthorizationKeys", _
                "FFLocalAgencyId", GetType(Short), _
                "LocalAgencyName", GetType(String), _
                "FFClinicId", GetType(Integer), _
                "clinicName", GetType(String), _
                "AuthorizationKey", GetType(String))
        End Sub

    End Class

    Public Class AuthorizationKeysRow
        Inherits DataRow

        ''' <summary>
        ''' This constructor is Friend, and only a DataTable hands out a DataRowBuilder, so rows
        ''' come from the table rather than from New.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property FFLocalAgencyId() As Short
            Get
                ' The indexer returns Object, which is narrowed to Short implicitly. A DBNull
                ' field throws InvalidCastException here instead of giving 0.
                Return Me("FFLocalAgencyId")
            End Get
            Set(ByVal value As Short)
                Me("FFLocalAgencyId") = value
            End Set
        End Property

        Public Property LocalAgencyName() As String
            Get
                Return Me("LocalAgencyName")
            End Get
            Set(ByVal value As String)
                Me("LocalAgencyName") = value
            End Set
        End Property

        Public Property FFClinicId() As Integer
            Get
                Return Me("FFClinicId")
            End Get
            Set(ByVal value As Integer)
                Me("FFClinicId") = value
            End Set
        End Property

        Public Property clinicName() As String
            Get
                Return Me("clinicName")
            End Get
            Set(ByVal value As String)
                Me("clinicName") = value
            End Set
        End Property

        Public Property AuthorizationKey() As String
            Get
                Return Me("AuthorizationKey")
            End Get
            Set(ByVal value As String)
                Me("AuthorizationKey") = value
            End Set
        End Property

        ''' <summary>
        ''' Call this before reading AuthorizationKey, because converting DBNull to String throws
        ''' rather than returning Nothing.
        ''' </summary>
        Public Function IsAuthorizationKeyNull() As Boolean
            Return Me.IsNull("AuthorizationKey")
        End Function

    End Class

End Class
