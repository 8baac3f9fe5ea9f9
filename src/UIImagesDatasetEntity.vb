' Converts between the typed UIImagesDataset and a serializable UIImagesDatasetEntity holding
' UIOutputImage objects. UIImageConvertor keeps one entity in a field. LoadDatasetIntoCollection
' replaces that entity with a new one filled from the UIOutputImage table, while
' LoadCollectionIntoDataset adopts a caller's entity and writes its pending work back into that
' table. The write-back pass adds or updates rows according to each object's isNew and isChanged
' flags, then deletes the rows for the objects in the deleted list.
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.Base.DataAccess
Imports TALMEBEX.Services.SystemAdministration.Datasets

#Region " UIImageConvertor "

Public Class UIImageConvertor

    ''' <summary>
    ''' Both public Load methods assign this and every private helper reads it, so the helpers
    ''' depend on one of those calls having run first on this instance.
    ''' </summary>
    Dim _entity As UIImagesDatasetEntity

    Public Overridable Property Entity() As UIImagesDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal Value As UIImagesDatasetEntity)
            _entity = Value
        End Set
    End Property

    ''' <summary>
    ''' Always starts a new entity, so any earlier Entity is dropped and the returned deleted list
    ''' is empty; an empty table gives an empty image list.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As UIImagesDataset) As UIImagesDatasetEntity

        Me._entity = New UIImagesDatasetEntity()

        Dim tableUIOutputImage As UIImagesDataset.UIOutputImageDataTable = thisDataset.UIOutputImage
        Me.LoadUIOutputImage(tableUIOutputImage)

        Return Me._entity
    End Function

    ''' <summary>
    ''' The passed entity becomes Entity, its lists drive the changes, and the rows of thisDataset
    ''' are edited in place.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As UIImagesDataset, ByVal entity As UIImagesDatasetEntity)

        Me._entity = entity

        Dim tableUIOutputImage As UIImagesDataset.UIOutputImageDataTable = thisDataset.UIOutputImage
        Me.LoadUIOutputImageList(tableUIOutputImage)

    End Sub

#Region " Methods for Each Table in the Dataset "

#Region " UIOutputImage "

    ''' <summary>
    ''' Copies every row, in table order, into a new UIOutputImage; no column is tested for null, so
    ''' each is read as a required value.
    ''' </summary>
    Private Sub LoadUIOutputImage(ByVal tableUIOutputImage As UIImagesDataset.UIOutputImageDataTable)

        Dim _rows As DataRowCollection = tableUIOutputImage.Rows
        Dim obj As UIOutputImage
        Dim row As UIImagesDataset.UIOutputImageRow

        For Each row In _rows
            obj = New UIOutputImage
            obj.ID = row.ID
            obj.InsertDt = row.InsertDt
            obj.OutputImage = row.OutputImage
            obj.ImageTypeCd = row.ImageTypeCd
            obj.InsertStfpId = row.InsertStfpId
            _entity.UIOutputImageList.Add(obj)
        Next

    End Sub

    Private Sub UpdatetableUIOutputImageRow _
        (ByVal row As UIImagesDataset.UIOutputImageRow, ByVal obj As UIOutputImage)

        row.ID = obj.ID
        ' Only new objects get the current UTC time as InsertDt; existing ones keep their own
        ' value, so a caller's InsertDt on a new image is overwritten.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.OutputImage = obj.OutputImage
        row.ImageTypeCd = obj.ImageTypeCd
        row.InsertStfpId = obj.InsertStfpId
    End Sub

    ''' <summary>
    ''' Rows are matched by ID alone, and an ID with no row is skipped. Delete removes a row added
    ''' since the last AcceptChanges outright but only marks an unchanged or modified row as
    ''' Deleted.
    ''' </summary>
    Private Sub DeletetableUIOutputImageRow _
        (ByVal UIOutputImageList As ServiceList(Of UIOutputImage), ByVal tableUIOutputImage As UIImagesDataset.UIOutputImageDataTable)

        Dim obj As UIOutputImage
        Dim row As UIImagesDataset.UIOutputImageRow

        For Each obj In UIOutputImageList
            row = tableUIOutputImage.FindByID(obj.ID)
            If Not (row Is Nothing) Then
                row.Delete()
            End If
        Next
    End Sub

    Private Sub DeletetableUIOutputImageRow _
        (ByVal rows As UIImagesDataset.UIOutputImageRow())

        Dim row As UIImagesDataset.UIOutputImageRow

        For Each row In rows
            row.Delete()
        Next
    End Sub

#End Region

#Region " Public "

    ''' <summary>
    ''' Adds and updates run before deletions, so an ID found in both lists ends with its row
    ''' deleted.
    ''' </summary>
    Private Sub LoadUIOutputImageList(ByVal tableUIOutputImage As UIImagesDataset.UIOutputImageDataTable)

        Dim obj As UIOutputImage
        Dim row As UIImagesDataset.UIOutputImageRow
        Dim newRow As UIImagesDataset.UIOutputImageRow
        Dim existingRow As UIImagesDataset.UIOutputImageRow

        For Each obj In _entity.UIOutputImageList()
            ' Select Case True takes the first true branch: an object flagged both new and changed
            ' goes the new path, and one with neither flag is skipped.
            Select Case True
                Case obj.isNew
                    ' A new object whose ID already has a row updates that row, since the table's
                    ' key would reject a second row with the same ID.
                    existingRow = tableUIOutputImage.FindByID(obj.ID)
                    If (existingRow Is Nothing) Then
                        newRow = tableUIOutputImage.NewRow
                        Me.UpdatetableUIOutputImageRow(newRow, obj)
                        tableUIOutputImage.AddUIOutputImageRow(newRow)
                    Else
                        Me.UpdatetableUIOutputImageRow(existingRow, obj)
                    End If
                Case obj.isChanged
                    ' A changed object whose row is missing is skipped without error.
                    row = tableUIOutputImage.FindByID(obj.ID)
                    If Not (row Is Nothing) Then
                        Me.UpdatetableUIOutputImageRow(row, obj)
                    End If
            End Select
        Next

        Me.DeletetableUIOutputImageRow(_entity.UIOutputImageDeletedList, tableUIOutputImage)

    End Sub

#End Region

#End Region

End Class

#End Region

#Region " UIImagesDatasetEntity "

''' <summary>
''' Only the DataMember properties are serialized by the data contract serializer; the convertor
''' never sets EntityException or SessionID.
''' </summary>
<DataContract()> _
Public Class UIImagesDatasetEntity
    Private _entityException As System.Exception
    Private _sessionID As Guid
    Private _UIOutputImageList As ServiceList(Of UIOutputImage)
    Private _UIOutputImageDeletedList As ServiceList(Of UIOutputImage)

    Public Sub New()

        _UIOutputImageList = New ServiceList(Of UIOutputImage)
        _UIOutputImageDeletedList = New ServiceList(Of UIOutputImage)
    End Sub

    <DataMember()> _
    Public Overridable Property EntityException() As System.Exception
        Get
            Return _entityException
        End Get
        Set(ByVal Value As System.Exception)
            _entityException = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal Value As Guid)
            _sessionID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property UIOutputImageList() As ServiceList(Of UIOutputImage)
        Get
            Return _UIOutputImageList
        End Get
        Set(ByVal Value As ServiceList(Of UIOutputImage))
            _UIOutputImageList = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property UIOutputImageDeletedList() As ServiceList(Of UIOutputImage)
        Get
            Return _UIOutputImageDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of UIOutputImage))
            _UIOutputImageDeletedList = Value
        End Set
    End Property

End Class

#End Region

#Region " UIOutputImage "

''' <summary>
''' Mirrors one UIOutputImage row; the isNew and isChanged flags the convertor reads are not
''' declared here and come through WICBusinessObject.
''' </summary>
<DataContract()> _
Public Class UIOutputImage
    Inherits WICBusinessObject

    Private _ID As Guid
    Private _InsertDt As Date
    Private _OutputImage() As Byte
    Private _ImageTypeCd As String
    Private _InsertStfpId As Guid

    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As Guid)
            _ID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As Date
        Get
            Return _InsertDt
        End Get
        Set(ByVal Value As Date)
            _InsertDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property OutputImage() As Byte()
        Get
            Return _OutputImage
        End Get
        Set(ByVal Value As Byte())
            _OutputImage = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ImageTypeCd() As String
        Get
            Return _ImageTypeCd
        End Get
        Set(ByVal Value As String)
            _ImageTypeCd = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property InsertStfpId() As Guid
        Get
            Return _InsertStfpId
        End Get
        Set(ByVal Value As Guid)
            _InsertStfpId = Value
        End Set
    End Property

End Class

#End Region
