''' <summary>
''' The typed DataSet of SignatureCaptureConvertor: the SignatureImage table.
''' </summary>
Public Class SignatureCaptureDataSet
    Inherits DataSet

    ''' <summary>
    ''' SignatureImage is added before anything can read the SignatureImage property, which finds
    ''' the table by name. DataTableCollection returns Nothing for a name that is not present, so a
    ''' table built under another name would make that property return Nothing.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "SignatureCaptureDataSet"
        Me.Tables.Add(New SignatureImageDataTable())
    End Sub

    Public ReadOnly Property SignatureImage() As SignatureImageDataTable
        Get
            Return CType(Me.Tables("SignatureImage"), SignatureImageDataTable)
        End Get
    End Property

    Public Class SignatureImageDataTable
        Inherits TypedTable(Of SignatureImageRow)

        Public Sub New()
            ' Columns are passed as name/type pairs. Each row property below reads and writes its
            ' column by the same string, so renaming a column here means renaming the matching
            ' string in SignatureImageRow too. KeyOnID runs only after the base constructor has
            ' created the columns, ID among them.
            MyBase.New("SignatureImage", _
                "ID", GetType(Guid), _
                "BFam_ID", GetType(Guid), _
                "CapturedImage", GetType(Byte()), _
                "SPP_ID", GetType(Guid), _
                "UserText", GetType(String), _
                "NoSignatureReasonCd", GetType(String), _
                "PersonType", GetType(String), _
                "InsertStfpId", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "CaptureDt", GetType(DateTimeOffset))
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' Rows.Add throws ArgumentException if the row already belongs to a table, and it also
        ''' fails when the row breaks a constraint the table carries, such as a repeated key.
        ''' </summary>
        Public Sub AddSignatureImageRow(ByVal row As SignatureImageRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class SignatureImageRow
        Inherits DataRow

        ''' <summary>
        ''' The constructor is Friend, so code outside this assembly cannot create a row with New.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Every property reads or writes its column through the Object indexer, and the getter
        ''' converts the stored Object back to the property type. Reading a column that holds DBNull
        ''' therefore throws InvalidCastException. Only CapturedImage, SPP_ID, UserText,
        ''' NoSignatureReasonCd, PersonType and CaptureDt have Is...Null checks to make first.
        ''' </summary>
        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property BFam_ID() As Guid
            Get
                Return Me("BFam_ID")
            End Get
            Set(ByVal value As Guid)
                Me("BFam_ID") = value
            End Set
        End Property

        Public Property CapturedImage() As Byte()
            Get
                Return Me("CapturedImage")
            End Get
            Set(ByVal value As Byte())
                Me("CapturedImage") = value
            End Set
        End Property

        Public Property SPP_ID() As Guid
            Get
                Return Me("SPP_ID")
            End Get
            Set(ByVal value As Guid)
                Me("SPP_ID") = value
            End Set
        End Property

        Public Property UserText() As String
            Get
                Return Me("UserText")
            End Get
            Set(ByVal value As String)
                Me("UserText") = value
            End Set
        End Property

        Public Property NoSignatureReasonCd() As String
            Get
                Return Me("NoSignatureReasonCd")
            End Get
            Set(ByVal value As String)
                Me("NoSignatureReasonCd") = value
            End Set
        End Property

        Public Property PersonType() As String
            Get
                Return Me("PersonType")
            End Get
            Set(ByVal value As String)
                Me("PersonType") = value
            End Set
        End Property

        Public Property InsertStfpId() As Guid
            Get
                Return Me("InsertStfpId")
            End Get
            Set(ByVal value As Guid)
                Me("InsertStfpId") = value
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
        ''' DateTimeOffset keeps the offset with the instant, unlike the plain Date in InsertDt. For
        ''' example, 10:00 +02:00 and 08:00 +00:00 compare equal as moments, yet each keeps its own
        ''' offset.
        ''' </summary>
        Public Property CaptureDt() As DateTimeOffset
            Get
                Return Me("CaptureDt")
            End Get
            Set(ByVal value As DateTimeOffset)
                Me("CaptureDt") = value
            End Set
        End Property

        ''' <summary>
        ''' Make this check before reading CapturedImage, because its getter cannot turn DBNull into
        ''' a byte array.
        ''' </summary>
        Public Function IsCapturedImageNull() As Boolean
            Return Me.IsNull("CapturedImage")
        End Function

        ''' <summary>
        ''' Convert.DBNull is DBNull.Value. Afterwards IsCapturedImageNull returns True, and the
        ''' typed getter throws until a new array is stored. The assignment is rejected if the
        ''' column disallows nulls.
        ''' </summary>
        Public Sub SetCapturedImageNull()
            Me("CapturedImage") = Convert.DBNull
        End Sub

        Public Function IsSPP_IDNull() As Boolean
            Return Me.IsNull("SPP_ID")
        End Function

        Public Sub SetSPP_IDNull()
            Me("SPP_ID") = Convert.DBNull
        End Sub

        Public Function IsUserTextNull() As Boolean
            Return Me.IsNull("UserText")
        End Function

        Public Sub SetUserTextNull()
            Me("UserText") = Convert.DBNull
        End Sub

        Public Function IsNoSignatureReasonCdNull() As Boolean
            Return Me.IsNull("NoSignatureReasonCd")
        End Function

        Public Sub SetNoSignatureReasonCdNull()
            Me("NoSignatureReasonCd") = Convert.DBNull
        End Sub

        Public Function IsPersonTypeNull() As Boolean
            Return Me.IsNull("PersonType")
        End Function

        Public Sub SetPersonTypeNull()
            Me("PersonType") = Convert.DBNull
        End Sub

        Public Function IsCaptureDtNull() As Boolean
            Return Me.IsNull("CaptureDt")
        End Function

        Public Sub SetCaptureDtNull()
            Me("CaptureDt") = Convert.DBNull
        End Sub

    End Class

End Class
