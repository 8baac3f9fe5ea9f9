''' <summary>
''' The typed DataSet of UITemplateConvertor: the UIOutputTemplate table.
''' </summary>
Public Class UITemplatesDataset
    Inherits DataSet

    ''' <summary>
    ''' The table is created here under the name UIOutputTemplate, which is the same string the
    ''' accessor below looks up, so the two must stay equal.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "UITemplatesDataset"
        Me.Tables.Add(New UIOutputTemplateDataTable())
    End Sub

    Public ReadOnly Property UIOutputTemplate() As UIOutputTemplateDataTable
        Get
            Return CType(Me.Tables("UIOutputTemplate"), UIOutputTemplateDataTable)
        End Get
    End Property

    Public Class UIOutputTemplateDataTable
        Inherits TypedTable(Of UIOutputTemplateRow)

        Public Sub New()
            ' Twelve columns in name and type pairs. DisplaySeqNr and UIOutputKey are Byte, so
            ' their values run from 0 to 255. Body is a String column with no length limit set
            ' here.
            MyBase.New("UIOutputTemplate", _
                "ID", GetType(Guid), _
                "Name", GetType(String), _
                "CSListingCd", GetType(String), _
                "Body", GetType(String), _
                "DisplaySeqNr", GetType(Byte), _
                "CanEditIn", GetType(Boolean), _
                "UIOutputKey", GetType(Byte), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date), _
                "RootReportIn", GetType(Boolean))
            ' ID becomes the primary key, so FindByID returns the template row or Nothing, and
            ' adding a second row with an existing ID throws a ConstraintException.
            Me.KeyOnID()
        End Sub

        Public Sub AddUIOutputTemplateRow(ByVal row As UIOutputTemplateRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class UIOutputTemplateRow
        Inherits DataRow

        ''' <summary>
        ''' TypedTable calls this constructor by reflection whenever the table makes a new row, so
        ''' keep its one DataRowBuilder parameter.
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

        Public Property Name() As String
            Get
                Return Me("Name")
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        Public Property CSListingCd() As String
            Get
                Return Me("CSListingCd")
            End Get
            Set(ByVal value As String)
                Me("CSListingCd") = value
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

        Public Property DisplaySeqNr() As Byte
            Get
                ' A caller holding an Integer must narrow it to Byte. A value above 255 overflows
                ' in that conversion before the row ever sees it.
                Return Me("DisplaySeqNr")
            End Get
            Set(ByVal value As Byte)
                Me("DisplaySeqNr") = value
            End Set
        End Property

        Public Property CanEditIn() As Boolean
            Get
                Return Me("CanEditIn")
            End Get
            Set(ByVal value As Boolean)
                Me("CanEditIn") = value
            End Set
        End Property

        Public Property UIOutputKey() As Byte
            Get
                ' UIOutputKey has no null helpers, unlike DisplaySeqNr, so a DBNull here only
                ' shows up as a failed read.
                Return Me("UIOutputKey")
            End Get
            Set(ByVal value As Byte)
                Me("UIOutputKey") = value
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

        Public Property RootReportIn() As Boolean
            Get
                ' RootReportIn, like CanEditIn, is a Boolean column without null helpers. The
                ' column still accepts DBNull, and reading that value fails.
                Return Me("RootReportIn")
            End Get
            Set(ByVal value As Boolean)
                Me("RootReportIn") = value
            End Set
        End Property

        Public Function IsDisplaySeqNrNull() As Boolean
            ' DisplaySeqNr is the only column in this row with a null pair. Test it before reading
            ' DisplaySeqNr from a row that may not have a value set.
            Return Me.IsNull("DisplaySeqNr")
        End Function

        Public Sub SetDisplaySeqNrNull()
            Me("DisplaySeqNr") = Convert.DBNull
        End Sub

    End Class

End Class
