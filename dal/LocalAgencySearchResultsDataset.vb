''' <summary>
''' The typed DataSet of LocalAgencySearchResultsConvertor: the LocalAgencySearch table.
''' </summary>
Public Class LocalAgencySearchResultsDataset
    Inherits DataSet

    Public Sub New()
        ' DataSetName is the root element name used when the set is written to or read from XML.
        Me.DataSetName = "LocalAgencySearchResultsDataset"
        Me.Tables.Add(New LocalAgencySearchDataTable())
    End Sub

    Public ReadOnly Property LocalAgencySearch() As LocalAgencySearchDataTable
        Get
            ' The key must equal the table name passed in LocalAgencySearchDataTable's
            ' constructor; if the two differ, Tables returns Nothing and so does this property.
            Return CType(Me.Tables("LocalAgencySearch"), LocalAgencySearchDataTable)
        End Get
    End Property

    Public Class LocalAgencySearchDataTable
        Inherits TypedTable(Of LocalAgencySearchRow)

        Public Sub New()
            ' The table name is followed by name/type pairs, and the names must match the strings
            ' the row properties index by.
            MyBase.New("LocalAgencySearch", _
                "ID", GetType(Guid), _
                "FFLocalAgencyID", GetType(Short), _
                "Name", GetType(String), _
                "Status", GetType(String))
        End Sub

    End Class

    Public Class LocalAgencySearchRow
        Inherits DataRow

        ''' <summary>
        ''' The constructor is Friend and takes a DataRowBuilder, so rows come from the table,
        ''' through NewRow or loading, and callers do not create them directly.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                ' The indexer returns Object, which is converted to Guid on return; a DBNull value
                ' makes that conversion throw InvalidCastException.
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        ''' <summary>
        ''' The Short type limits values to -32768 through 32767, so a value such as 40000 cannot be
        ''' stored.
        ''' </summary>
        Public Property FFLocalAgencyID() As Short
            Get
                Return Me("FFLocalAgencyID")
            End Get
            Set(ByVal value As Short)
                Me("FFLocalAgencyID") = value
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

        Public Property Status() As String
            Get
                Return Me("Status")
            End Get
            Set(ByVal value As String)
                Me("Status") = value
            End Set
        End Property

    End Class

End Class
