''' <summary>
''' The typed DataSet of ForwardFacingIDConvertor: the ForwardFacingID table, read only.
''' </summary>
Public Class ForwardFacingIDDataset
    Inherits DataSet

    ''' <summary>
    ''' Builds the DataSet around its one table. DataSetName becomes the root element name when the
    ''' DataSet is written to or read from XML, so changing it changes that format.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "ForwardFacingIDDataset"
        ' The table names itself "ForwardFacingID" in its own constructor, and the ForwardFacingID
        ' property finds it by that exact name. The two strings must stay equal, or the property
        ' returns Nothing.
        Me.Tables.Add(New ForwardFacingIDDataTable())
    End Sub

    Public ReadOnly Property ForwardFacingID() As ForwardFacingIDDataTable
        Get
            ' The table is looked up by name on every call and not cached. CType yields Nothing
            ' when no table has that name, and throws InvalidCastException if a table of another
            ' class was added under it.
            Return CType(Me.Tables("ForwardFacingID"), ForwardFacingIDDataTable)
        End Get
    End Property

    Public Class ForwardFacingIDDataTable
        Inherits TypedTable(Of ForwardFacingIDRow)

        Public Sub New()
            ' Passes the table name, then name and type pairs for each column. The row properties
            ' and Is...Null checks below address these columns by the same strings, so a renamed
            ' column must be renamed there too. Unlike the tables in the other datasets, this
            ' constructor does not call KeyOnID.
            MyBase.New("ForwardFacingID", _
                "ID", GetType(Guid), _
                "Name", GetType(String), _
                "LastID", GetType(Integer), _
                "CurrentLimit", GetType(Integer), _
                "NextStartPoint", GetType(Integer), _
                "NextLimit", GetType(Integer), _
                "CacheReserveNr", GetType(Byte), _
                "LaptopReserveNr", GetType(Short), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date))
        End Sub

    End Class

    Public Class ForwardFacingIDRow
        Inherits DataRow

        ''' <summary>
        ''' Friend stops code outside this assembly from building rows directly. A row is tied to
        ''' its table through the DataRowBuilder, which only a DataTable supplies.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                ' The boxed column value is narrowed to Guid on return. A DBNull value makes that
                ' conversion throw InvalidCastException, and ID has no null check of its own.
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property Name() As String
            Get
                ' Reading Name while it holds DBNull throws, so call IsNameNull first; the same
                ' applies to every nullable column below.
                Return Me("Name")
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        Public Property LastID() As Integer
            Get
                ' LastID, CurrentLimit, NextStartPoint and NextLimit are independent integer
                ' columns; nothing in this class relates or orders them, so any such rule is up to
                ' the code that fills the row.
                Return Me("LastID")
            End Get
            Set(ByVal value As Integer)
                Me("LastID") = value
            End Set
        End Property

        Public Property CurrentLimit() As Integer
            Get
                Return Me("CurrentLimit")
            End Get
            Set(ByVal value As Integer)
                Me("CurrentLimit") = value
            End Set
        End Property

        Public Property NextStartPoint() As Integer
            Get
                Return Me("NextStartPoint")
            End Get
            Set(ByVal value As Integer)
                Me("NextStartPoint") = value
            End Set
        End Property

        Public Property NextLimit() As Integer
            Get
                Return Me("NextLimit")
            End Get
            Set(ByVal value As Integer)
                Me("NextLimit") = value
            End Set
        End Property

        ''' <summary>
        ''' CacheReserveNr only holds 0 to 255. A wider number put into the column directly, rather
        ''' than through this Byte setter, is rejected when the DataColumn converts it.
        ''' </summary>
        Public Property CacheReserveNr() As Byte
            Get
                Return Me("CacheReserveNr")
            End Get
            Set(ByVal value As Byte)
                Me("CacheReserveNr") = value
            End Set
        End Property

        Public Property LaptopReserveNr() As Short
            Get
                Return Me("LaptopReserveNr")
            End Get
            Set(ByVal value As Short)
                Me("LaptopReserveNr") = value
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
        ''' This row has Is...Null checks but no Set...Null methods, so nothing here writes DBNull;
        ''' nulls only arrive from whatever loaded the row.
        ''' </summary>
        Public Function IsNameNull() As Boolean
            Return Me.IsNull("Name")
        End Function

        Public Function IsLastIDNull() As Boolean
            Return Me.IsNull("LastID")
        End Function

        Public Function IsCurrentLimitNull() As Boolean
            Return Me.IsNull("CurrentLimit")
        End Function

        Public Function IsNextStartPointNull() As Boolean
            Return Me.IsNull("NextStartPoint")
        End Function

        Public Function IsNextLimitNull() As Boolean
            Return Me.IsNull("NextLimit")
        End Function

        Public Function IsCacheReserveNrNull() As Boolean
            Return Me.IsNull("CacheReserveNr")
        End Function

        Public Function IsLaptopReserveNrNull() As Boolean
            Return Me.IsNull("LaptopReserveNr")
        End Function

        Public Function IsInsertStfpIDNull() As Boolean
            Return Me.IsNull("InsertStfpID")
        End Function

        Public Function IsInsertDtNull() As Boolean
            Return Me.IsNull("InsertDt")
        End Function

    End Class

End Class
