''' <summary>
''' The typed DataSet of UnappliedDeltaConvertor: the LaptopDiffgram table.
''' </summary>
Public Class UnappliedDeltaDataset
    Inherits DataSet

    ''' <summary>
    ''' Creates the single LaptopDiffgram table. DataSetName becomes the XML root element name when
    ''' the set is written out.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "UnappliedDeltaDataset"
        Me.Tables.Add(New LaptopDiffgramDataTable())
    End Sub

    Public ReadOnly Property LaptopDiffgram() As LaptopDiffgramDataTable
        Get
            Return CType(Me.Tables("LaptopDiffgram"), LaptopDiffgramDataTable)
        End Get
    End Property

    Public Class LaptopDiffgramDataTable
        Inherits TypedTable(Of LaptopDiffgramRow)

        Public Sub New()
            ' Thirteen columns as name and type pairs, added in this order. Diffgram is Byte(),
            ' FFLocalAgencyID is Short (-32768 to 32767) while FFClinicID is Integer, and
            ' InsertDt, ProcessedDt and UpdateDt are Date.
            MyBase.New("LaptopDiffgram", _
                "ID", GetType(Guid), _
                "DatasetNm", GetType(String), _
                "DatasetVersion", GetType(String), _
                "Diffgram", GetType(Byte()), _
                "LaptopMachNm", GetType(String), _
                "FFIDGrouping", GetType(Integer), _
                "LS_ID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ProcessedDt", GetType(Date), _
                "UpdateDt", GetType(Date), _
                "Description", GetType(String), _
                "FFLocalAgencyID", GetType(Short), _
                "FFClinicID", GetType(Integer))
            ' Primary key on ID makes it unique, non-null and searchable by FindByID. A new row
            ' whose ID was never set still holds DBNull, so adding it fails.
            Me.KeyOnID()
        End Sub

        Public Sub AddLaptopDiffgramRow(ByVal row As LaptopDiffgramRow)
            ' The key constraint is checked at this call. A duplicate or missing ID is rejected
            ' here, and the row stays out of the table.
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class LaptopDiffgramRow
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

        Public Property DatasetNm() As String
            Get
                Return Me("DatasetNm")
            End Get
            Set(ByVal value As String)
                Me("DatasetNm") = value
            End Set
        End Property

        Public Property DatasetVersion() As String
            Get
                Return Me("DatasetVersion")
            End Get
            Set(ByVal value As String)
                Me("DatasetVersion") = value
            End Set
        End Property

        Public Property Diffgram() As Byte()
            Get
                ' The getter converts the stored object to Byte(). Diffgram, DatasetNm and
                ' DatasetVersion have no null helpers, and a DBNull in any of them fails on read.
                Return Me("Diffgram")
            End Get
            Set(ByVal value As Byte())
                Me("Diffgram") = value
            End Set
        End Property

        Public Property LaptopMachNm() As String
            Get
                Return Me("LaptopMachNm")
            End Get
            Set(ByVal value As String)
                Me("LaptopMachNm") = value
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

        Public Property LS_ID() As Guid
            Get
                Return Me("LS_ID")
            End Get
            Set(ByVal value As Guid)
                Me("LS_ID") = value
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

        Public Property ProcessedDt() As Date
            Get
                ' ProcessedDt has null helpers below, while InsertDt and UpdateDt do not.
                ' IsProcessedDtNull is how to tell whether it currently holds a value before
                ' calling this getter.
                Return Me("ProcessedDt")
            End Get
            Set(ByVal value As Date)
                Me("ProcessedDt") = value
            End Set
        End Property

        Public Property UpdateDt() As Date
            Get
                Return Me("UpdateDt")
            End Get
            Set(ByVal value As Date)
                Me("UpdateDt") = value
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

        Public Property FFLocalAgencyID() As Short
            Get
                ' Values must fit in a Short, -32768 to 32767. A larger Integer fails in the
                ' caller's conversion before it reaches the row.
                Return Me("FFLocalAgencyID")
            End Get
            Set(ByVal value As Short)
                Me("FFLocalAgencyID") = value
            End Set
        End Property

        Public Property FFClinicID() As Integer
            Get
                Return Me("FFClinicID")
            End Get
            Set(ByVal value As Integer)
                Me("FFClinicID") = value
            End Set
        End Property

        Public Function IsLaptopMachNmNull() As Boolean
            Return Me.IsNull("LaptopMachNm")
        End Function

        Public Sub SetLaptopMachNmNull()
            Me("LaptopMachNm") = Convert.DBNull
        End Sub

        Public Function IsFFIDGroupingNull() As Boolean
            Return Me.IsNull("FFIDGrouping")
        End Function

        Public Sub SetFFIDGroupingNull()
            Me("FFIDGrouping") = Convert.DBNull
        End Sub

        Public Function IsLS_IDNull() As Boolean
            ' SetLS_IDNull writes DBNull and IsLS_IDNull reports it. The Guid getter cannot show
            ' null, because it fails when the column holds DBNull.
            Return Me.IsNull("LS_ID")
        End Function

        Public Sub SetLS_IDNull()
            Me("LS_ID") = Convert.DBNull
        End Sub

        Public Function IsProcessedDtNull() As Boolean
            Return Me.IsNull("ProcessedDt")
        End Function

        Public Sub SetProcessedDtNull()
            Me("ProcessedDt") = Convert.DBNull
        End Sub

        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull("Description")
        End Function

        Public Sub SetDescriptionNull()
            Me("Description") = Convert.DBNull
        End Sub

        Public Function IsFFLocalAgencyIDNull() As Boolean
            Return Me.IsNull("FFLocalAgencyID")
        End Function

        Public Sub SetFFLocalAgencyIDNull()
            Me("FFLocalAgencyID") = Convert.DBNull
        End Sub

        Public Function IsFFClinicIDNull() As Boolean
            ' FFClinicID and FFLocalAgencyID each have their own null pair, so one can be null
            ' while the other holds a value.
            Return Me.IsNull("FFClinicID")
        End Function

        Public Sub SetFFClinicIDNull()
            Me("FFClinicID") = Convert.DBNull
        End Sub

    End Class

End Class
