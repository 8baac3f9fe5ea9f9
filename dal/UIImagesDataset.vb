''' <summary>
''' The typed DataSet of UIImageConvertor: the UIOutputImage table.
''' </summary>
Public Class UIImagesDataset
    Inherits DataSet

    ''' <summary>
    ''' Builds the one-table schema up front. DataSetName is the root element name when this set is
    ''' serialized to XML.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "UIImagesDataset"
        Me.Tables.Add(New UIOutputImageDataTable())
    End Sub

    Public ReadOnly Property UIOutputImage() As UIOutputImageDataTable
        Get
            Return CType(Me.Tables("UIOutputImage"), UIOutputImageDataTable)
        End Get
    End Property

    Public Class UIOutputImageDataTable
        Inherits TypedTable(Of UIOutputImageRow)

        Public Sub New()
            ' Five columns, given as name and type pairs. OutputImage is a Byte() column, so each
            ' row carries its whole image content, and ImageTypeCd is held as a separate String.
            MyBase.New("UIOutputImage", _
                "ID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "OutputImage", GetType(Byte()), _
                "ImageTypeCd", GetType(String), _
                "InsertStfpId", GetType(Guid))
            ' With ID as primary key, the column is unique and non-null. FindByID can search it,
            ' and adding a row with a Guid that is already present throws.
            Me.KeyOnID()
        End Sub

        Public Sub AddUIOutputImageRow(ByVal row As UIOutputImageRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class UIOutputImageRow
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

        Public Property InsertDt() As Date
            Get
                Return Me("InsertDt")
            End Get
            Set(ByVal value As Date)
                Me("InsertDt") = value
            End Set
        End Property

        Public Property OutputImage() As Byte()
            Get
                ' This row has no null helpers, so a row whose OutputImage holds DBNull fails in
                ' this getter's conversion to Byte().
                Return Me("OutputImage")
            End Get
            Set(ByVal value As Byte())
                Me("OutputImage") = value
            End Set
        End Property

        Public Property ImageTypeCd() As String
            Get
                Return Me("ImageTypeCd")
            End Get
            Set(ByVal value As String)
                Me("ImageTypeCd") = value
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

    End Class

End Class
