''' <summary>
''' The typed DataSet of ClinicSearchConvertor: the ClinicSearch table.
''' </summary>
Public Class ClinicSearchResultsDataset
    Inherits DataSet

    ''' <summary>
    ''' The table is added before use, so the typed property can find it by name.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "ClinicSearchResultsDataset"
        Me.Tables.Add(New ClinicSearchDataTable())
    End Sub

    Public ReadOnly Property ClinicSearch() As ClinicSearchDataTable
        Get
            ' The table is found by name and gives Nothing until it is added.
            Return CType(Me.Tables("ClinicSearch"), ClinicSearchDataTable)
        End Get
    End Property

    Public Class ClinicSearchDataTable
        Inherits TypedTable(Of ClinicSearchRow)

        Public Sub New()
            ' StatusEndDt is the only column here with null helpers. The other getters throw if
            ' their field holds DBNull.
            MyBase.New("ClinicSearch", _
                "ID", GetType(Guid), _
                "FFClinicID", GetType(Integer), _
                "FFLocalAgencyID", GetType(Short), _
                "Name", GetType(String), _
                "StatusEffectiveDt", GetType(DateTimeOffset), _
                "StatusEndDt", GetType(DateTimeOffset))
            ' This runs after MyBase.New has created the columns.
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' DataRowCollection.Add throws ArgumentException if the row already belongs to a table, so
        ''' create the row with this table's NewRow.
        ''' </summary>
        Public Sub AddClinicSearchRow(ByVal row As ClinicSearchRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class ClinicSearchRow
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

        Public Property FFClinicID() As Integer
            Get
                ' FFClinicID is narrowed from Object to Integer, and a DBNull field throws
                ' InvalidCastException.
                Return Me("FFClinicID")
            End Get
            Set(ByVal value As Integer)
                Me("FFClinicID") = value
            End Set
        End Property

        Public Property FFLocalAgencyID() As Short
            Get
                ' FFLocalAgencyID is a Short column with a range of -32768 to 32767.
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

        Public Property StatusEffectiveDt() As DateTimeOffset
            Get
                ' StatusEffectiveDt has no null helper, unlike StatusEndDt, so DBNull here throws
                ' on read.
                Return Me("StatusEffectiveDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("StatusEffectiveDt") = value
            End Set
        End Property

        Public Property StatusEndDt() As DateTimeOffset
            Get
                ' Test IsStatusEndDtNull before reading, because DBNull cannot convert to
                ' DateTimeOffset.
                Return Me("StatusEndDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("StatusEndDt") = value
            End Set
        End Property

        ''' <summary>
        ''' This returns True after SetStatusEndDtNull and whenever the loaded value is DBNull.
        ''' </summary>
        Public Function IsStatusEndDtNull() As Boolean
            Return Me.IsNull("StatusEndDt")
        End Function

        Public Sub SetStatusEndDtNull()
            ' The DateTimeOffset setter cannot express null, so this writes DBNull.Value directly.
            Me("StatusEndDt") = Convert.DBNull
        End Sub

    End Class

End Class
