' Defines the CacheConfig record, a convertor between it and the typed CacheConfigDataset table,
' and the serializable entity that carries CacheConfig lists. LoadDatasetIntoCollection copies
' each table row into a new entity's live list. LoadCollectionIntoDataset replays an entity onto
' the table: it adds rows for new objects, overwrites rows for changed ones, and finally deletes
' rows whose IDs are in the deleted list. The convertor keeps the entity in its _entity field,
' which each public call replaces before the private helpers read or fill it.
Imports System.Runtime.Serialization

''' <summary>
''' Serializable settings record identified by ID. All six fields are copied one to one to and from
''' a table row.
''' </summary>
<DataContract()> Public Class CacheConfig

    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject

#Region "Properties"
    Private _ID As Guid
    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property
    Private _CacheKey As String
    <DataMember()> _
    Public Overridable Property CacheKey() As String
        Get
            Return _CacheKey
        End Get
        Set(ByVal value As String)
            _CacheKey = value
        End Set
    End Property
    Private _CheckOnStart As Boolean
    <DataMember()> _
    Public Overridable Property CheckOnStart() As Boolean
        Get
            Return _CheckOnStart
        End Get
        Set(ByVal value As Boolean)
            _CheckOnStart = value
        End Set
    End Property
    Private _CacheType As String
    <DataMember()> _
    Public Overridable Property CacheType() As String
        Get
            Return _CacheType
        End Get
        Set(ByVal value As String)
            _CacheType = value
        End Set
    End Property
    Private _InMemory As Boolean
    <DataMember()> _
    Public Overridable Property InMemory() As Boolean
        Get
            Return _InMemory
        End Get
        Set(ByVal value As Boolean)
            _InMemory = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as a Byte, so it can only hold values from 0 to 255.
    ''' </summary>
    Private _CCVersionNr As Byte
    <DataMember()> _
    Public Overridable Property CCVersionNr() As Byte
        Get
            Return _CCVersionNr
        End Get
        Set(ByVal value As Byte)
            _CCVersionNr = value
        End Set
    End Property
#End Region

End Class

Public Class CacheConfigConvertor

#Region "Properties"

    Private _entity As CacheConfigDatasetEntity

    Public Overridable Property Entity() As CacheConfigDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As CacheConfigDatasetEntity)
            _entity = value
        End Set
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Always starts a new entity, so earlier results are not kept and an empty table yields empty
    ''' lists.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As Datasets.CacheConfigDataset) As CacheConfigDatasetEntity

        ' ** Instantiate the collection.
        _entity = New CacheConfigDatasetEntity

        ' ** The datadapter fill method populates the dataset table.
        Dim tableCacheConfig As Datasets.CacheConfigDataset.CacheConfigDataTable = thisDataset.CacheConfig

        ' ** Copy the datatable data into collection
        LoadCacheConfig(tableCacheConfig)

        Return _entity

    End Function

    ''' <summary>
    ''' The table is updated in place and not cleared, so rows for IDs absent from both entity lists
    ''' stay unchanged.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As Datasets.CacheConfigDataset, ByVal entity As CacheConfigDatasetEntity)

        ' ** The entity is filled in the service, where it is available outside
        ' ** this wrapper. This just repopulates the dataset structure from the
        ' ** complete collection class.
        _entity = entity

        ' ** The datadapter fill method populates the dataset table.
        Dim tableCacheConfig As Datasets.CacheConfigDataset.CacheConfigDataTable = thisDataset.CacheConfig

        ' ** Copy the entity data into datatable.
        LoadCacheConfigList(tableCacheConfig)

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Copies the six columns of each row into a new CacheConfig and appends it to the live list in
    ''' table order.
    ''' </summary>
    Private Sub LoadCacheConfig(ByVal tableCacheConfig As Datasets.CacheConfigDataset.CacheConfigDataTable)

        Dim CacheConfig As CacheConfig
        Dim rowCacheConfig As Datasets.CacheConfigDataset.CacheConfigRow

        For Each rowCacheConfig In tableCacheConfig.Rows

            CacheConfig = New CacheConfig
            CacheConfig.ID = rowCacheConfig.ID
            CacheConfig.CacheKey = rowCacheConfig.CacheKey
            CacheConfig.CheckOnStart = rowCacheConfig.CheckOnStart
            CacheConfig.CacheType = rowCacheConfig.CacheType
            CacheConfig.InMemory = rowCacheConfig.InMemory
            CacheConfig.CCVersionNr = rowCacheConfig.CCVersionNr

            _entity.CacheConfigList.Add(CacheConfig)

        Next

    End Sub

    ''' <summary>
    ''' Unlike the broadcast message mapping, no field is stamped with the current time here. Every
    ''' value, ID included, comes straight from the object.
    ''' </summary>
    Private Sub UpdatetableCacheConfigRow(ByVal row As Datasets.CacheConfigDataset.CacheConfigRow, ByVal obj As CacheConfig)

        row.ID = obj.ID
        row.CacheKey = obj.CacheKey
        row.CheckOnStart = obj.CheckOnStart
        row.CacheType = obj.CacheType
        row.InMemory = obj.InMemory
        row.CCVersionNr = obj.CCVersionNr
    End Sub

    ''' <summary>
    ''' A row whose ID is not found is skipped, so deleting an object that was never written causes
    ''' no error.
    ''' </summary>
    Private Sub DeletetableCacheConfigRow(ByVal CacheConfigList As Base.BusinessObjects.ServiceList(Of CacheConfig), ByVal tableCacheConfig As Datasets.CacheConfigDataset.CacheConfigDataTable)

        Dim rowCacheConfig As Datasets.CacheConfigDataset.CacheConfigRow
        Dim obj As CacheConfig

        ' ** Remove deleted entries from the dataset
        For Each obj In CacheConfigList

            rowCacheConfig = tableCacheConfig.FindByID(obj.ID)

            If Not rowCacheConfig Is Nothing Then
                ' In ADO.NET, a row added since the last AcceptChanges disappears at once when
                ' deleted. An older row is only marked Deleted.
                rowCacheConfig.Delete()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Deletes each row it is given directly, with no ID lookup.
    ''' </summary>
    Private Sub DeletetableCacheConfigRow(ByVal rows As Datasets.CacheConfigDataset.CacheConfigRow())

        ' ** Remove deleted entries from the dataset
        Dim row As Datasets.CacheConfigDataset.CacheConfigRow
        For Each row In rows
            row.Delete()
        Next

    End Sub

    ''' <summary>
    ''' Inserts and updates run before deletes, so an ID in both the live and deleted lists ends up
    ''' deleted. For example, a new object with ID X is added as a row, and the delete pass then
    ''' removes that freshly added row.
    ''' </summary>
    Private Sub LoadCacheConfigList(ByVal tableCacheConfig As Datasets.CacheConfigDataset.CacheConfigDataTable)

        Dim obj As CacheConfig
        Dim dtrow As Datasets.CacheConfigDataset.CacheConfigRow
        Dim row As Datasets.CacheConfigDataset.CacheConfigRow

        ' ** Load updates into the datatable
        For Each obj In _entity.CacheConfigList

            ' Only the first true case runs. An object that is both new and changed is handled as
            ' new, and one with neither flag is left alone.
            Select Case True

                Case obj.isNew

                    ' ** New record, so insert into the datatable.
                    dtrow = tableCacheConfig.FindByID(obj.ID)
                    ' An existing row with the same ID is overwritten rather than added, because
                    ' adding a second row with that key would clash with the table's primary key.
                    If dtrow Is Nothing Then
                        dtrow = DirectCast(tableCacheConfig.NewRow, Datasets.CacheConfigDataset.CacheConfigRow)
                        UpdatetableCacheConfigRow(dtrow, obj)
                        tableCacheConfig.AddCacheConfigRow(dtrow)
                    Else
                        ' ** This was most likley an add and then delete and then an add again.
                        UpdatetableCacheConfigRow(dtrow, obj)
                    End If

                Case obj.isChanged

                    ' ** Changed record; find and update business rules datatable with current data.
                    row = tableCacheConfig.FindByID(obj.ID)

                    ' A changed object with no matching row is ignored, so the update path never
                    ' inserts.
                    If Not row Is Nothing Then
                        UpdatetableCacheConfigRow(row, obj)
                    End If

            End Select

        Next

        ' ** Now find all deletes
        DeletetableCacheConfigRow(_entity.CacheConfigDeletedList, tableCacheConfig)

    End Sub

#End Region

End Class

''' <summary>
''' Serializable container for CacheConfig lists. Unlike the broadcast message entities, it carries
''' an EntityException instead of a Disconnected flag and has no ServiceMessages list.
''' </summary>
<DataContract()> Public Class CacheConfigDatasetEntity

#Region "Public Properties"

    ''' <summary>
    ''' Serialized with the entity; neither convertor method reads or sets it.
    ''' </summary>
    Private _entityException As Exception
    <DataMember()> _
    Public Overridable Property EntityException() As Exception
        Get
            Return _entityException
        End Get
        Set(ByVal value As Exception)
            _entityException = value
        End Set
    End Property

    Private _sessionID As Guid
    <DataMember()> _
    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal value As Guid)
            _sessionID = value
        End Set
    End Property

#End Region

#Region "Public Constructors"

    Public Sub New()
    End Sub

#End Region

#Region "CacheConfigList Property"

    Private _CacheConfigList As New Base.BusinessObjects.ServiceList(Of CacheConfig)
    <DataMember()> _
    Public Overridable Property CacheConfigList() As Base.BusinessObjects.ServiceList(Of CacheConfig)
        Get
            Return _CacheConfigList
        End Get
        Set(ByVal value As Base.BusinessObjects.ServiceList(Of CacheConfig))
            _CacheConfigList = value
        End Set
    End Property
    Private _CacheConfigDeletedList As New Base.BusinessObjects.ServiceList(Of CacheConfig)
    <DataMember()> _
    Public Overridable Property CacheConfigDeletedList() As Base.BusinessObjects.ServiceList(Of CacheConfig)
        Get
            Return _CacheConfigDeletedList
        End Get
        Set(ByVal value As Base.BusinessObjects.ServiceList(Of CacheConfig))
            _CacheConfigDeletedList = value
        End Set
    End Property
#End Region

End Class
