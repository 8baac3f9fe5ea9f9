''' <summary>
''' The typed DataSet of ZipCodeLookUpConvertor: counties with their zip codes, cities and states.
''' </summary>
Public Class ZipCodeLookUpDataset
    Inherits DataSet

    ''' <summary>
    ''' All four tables are added before the relation, because Me.County and Me.Zipcode find their
    ''' tables by name and would return Nothing if the relation were built first.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "ZipCodeLookUpDataset"
        Me.Tables.Add(New CountyDataTable())
        Me.Tables.Add(New ZipcodeDataTable())
        Me.Tables.Add(New CityDataTable())
        Me.Tables.Add(New StateDataTable())
        ' This Add overload also creates constraints: County.ID becomes unique, and each
        ' Zipcode.County_ID must match an existing County ID or be DBNull, so County rows must be
        ' loaded before their zip codes. By default, deleting a county or changing its ID cascades
        ' to its Zipcode rows. State_ID and City_ID get no relation, so no constraint checks them.
        Me.Relations.Add("FK_County_Zipcode", Me.County.Columns("ID"), Me.Zipcode.Columns("County_ID"))
    End Sub

    ''' <summary>
    ''' Each of the four table properties looks its table up by name on every call. The string must
    ''' equal the name passed to that table's constructor.
    ''' </summary>
    Public ReadOnly Property County() As CountyDataTable
        Get
            Return CType(Me.Tables("County"), CountyDataTable)
        End Get
    End Property

    Public ReadOnly Property Zipcode() As ZipcodeDataTable
        Get
            Return CType(Me.Tables("Zipcode"), ZipcodeDataTable)
        End Get
    End Property

    Public ReadOnly Property City() As CityDataTable
        Get
            Return CType(Me.Tables("City"), CityDataTable)
        End Get
    End Property

    Public ReadOnly Property State() As StateDataTable
        Get
            Return CType(Me.Tables("State"), StateDataTable)
        End Get
    End Property

    Public Class CountyDataTable
        Inherits TypedTable(Of CountyRow)

        Public Sub New()
            ' Columns are given as alternating name and type arguments and must match the strings
            ' the CountyRow properties use.
            MyBase.New("County", _
                "ID", GetType(Guid), _
                "CountyName", GetType(String), _
                "County_Post_Num", GetType(Integer))
        End Sub

    End Class

    Public Class CountyRow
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

        Public Property CountyName() As String
            Get
                Return Me("CountyName")
            End Get
            Set(ByVal value As String)
                Me("CountyName") = value
            End Set
        End Property

        Public Property County_Post_Num() As Integer
            Get
                Return Me("County_Post_Num")
            End Get
            Set(ByVal value As Integer)
                Me("County_Post_Num") = value
            End Set
        End Property

        ''' <summary>
        ''' Follows FK_County_Zipcode from this county and returns every Zipcode row whose County_ID
        ''' equals this row's ID, or an empty array when the county has none.
        ''' </summary>
        Public Function GetZipcodeRows() As ZipcodeRow()
            Return CType(Me.GetChildRows("FK_County_Zipcode"), ZipcodeRow())
        End Function

    End Class

    Public Class ZipcodeDataTable
        Inherits TypedTable(Of ZipcodeRow)

        Public Sub New()
            ' County_ID is the child column of FK_County_Zipcode, so its type must stay Guid to
            ' match County.ID; a relation cannot join columns of different types.
            MyBase.New("Zipcode", _
                "ID", GetType(Guid), _
                "ZIPCODE", GetType(Integer), _
                "State_ID", GetType(Guid), _
                "County_ID", GetType(Guid), _
                "City_ID", GetType(Guid))
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' Rows.Add refuses a row that belongs to another table or is already in this one. While
        ''' constraints are enforced, it also refuses a row whose County_ID has no County row.
        ''' </summary>
        Public Sub AddZipcodeRow(ByVal row As ZipcodeRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class ZipcodeRow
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

        ''' <summary>
        ''' Held as an Integer, so a code written with a leading zero, such as 02134, is stored and
        ''' returned as 2134.
        ''' </summary>
        Public Property ZIPCODE() As Integer
            Get
                Return Me("ZIPCODE")
            End Get
            Set(ByVal value As Integer)
                Me("ZIPCODE") = value
            End Set
        End Property

        Public Property State_ID() As Guid
            Get
                Return Me("State_ID")
            End Get
            Set(ByVal value As Guid)
                Me("State_ID") = value
            End Set
        End Property

        Public Property County_ID() As Guid
            Get
                Return Me("County_ID")
            End Get
            Set(ByVal value As Guid)
                Me("County_ID") = value
            End Set
        End Property

        Public Property City_ID() As Guid
            Get
                Return Me("City_ID")
            End Get
            Set(ByVal value As Guid)
                Me("City_ID") = value
            End Set
        End Property

        ''' <summary>
        ''' City_ID is the only Zipcode column with null helpers. Check it before reading City_ID,
        ''' whose getter throws on DBNull.
        ''' </summary>
        Public Function IsCity_IDNull() As Boolean
            Return Me.IsNull("City_ID")
        End Function

        ''' <summary>
        ''' Convert.DBNull is DBNull.Value. Afterwards IsCity_IDNull returns True, and the City_ID
        ''' getter throws until a Guid is stored again.
        ''' </summary>
        Public Sub SetCity_IDNull()
            Me("City_ID") = Convert.DBNull
        End Sub

    End Class

    Public Class CityDataTable
        Inherits TypedTable(Of CityRow)

        Public Sub New()
            MyBase.New("City", _
                "ID", GetType(Guid), _
                "CityName", GetType(String))
        End Sub

    End Class

    Public Class CityRow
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

        Public Property CityName() As String
            Get
                Return Me("CityName")
            End Get
            Set(ByVal value As String)
                Me("CityName") = value
            End Set
        End Property

    End Class

    Public Class StateDataTable
        Inherits TypedTable(Of StateRow)

        Public Sub New()
            ' Columns are listed as name and type pairs. Zipcode.State_ID refers to this table's
            ' ID, but no relation enforces that match.
            MyBase.New("State", _
                "ID", GetType(Guid), _
                "StateName", GetType(String), _
                "StateAbbreviation", GetType(String))
        End Sub

    End Class

    Public Class StateRow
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

        Public Property StateName() As String
            Get
                Return Me("StateName")
            End Get
            Set(ByVal value As String)
                Me("StateName") = value
            End Set
        End Property

        Public Property StateAbbreviation() As String
            Get
                Return Me("StateAbbreviation")
            End Get
            Set(ByVal value As String)
                Me("StateAbbreviation") = value
            End Set
        End Property

    End Class

End Class
