' Defines a read-only broadcast message record, and a convertor that copies rows of the typed
' BroadcastMessageReadOnlyDataset table into a serializable entity holding a list of those
' records. Data flows one way only. LoadDatasetIntoCollection builds a fresh entity from the
' table, while LoadCollectionIntoDataset just stores the given entity in the shared _entity field
' and writes nothing back to the dataset.
Imports System.Runtime.Serialization

''' <summary>
''' Serializable record of a message as read: ID, body, UserID, a start time and an optional end
''' time. Unlike BroadcastMessage, it has no title and no insert or modify fields.
''' </summary>
<DataContract()> Public Class BroadcastMessageReadOnly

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
    Private _Body As String
    <DataMember()> _
    Public Overridable Property Body() As String
        Get
            Return _Body
        End Get
        Set(ByVal value As String)
            _Body = value
        End Set
    End Property
    Private _UserID As String
    <DataMember()> _
    Public Overridable Property UserID() As String
        Get
            Return _UserID
        End Get
        Set(ByVal value As String)
            _UserID = value
        End Set
    End Property
    Private _StartDtTm As DateTimeOffset
    <DataMember()> _
    Public Overridable Property StartDtTm() As DateTimeOffset
        Get
            Return _StartDtTm
        End Get
        Set(ByVal value As DateTimeOffset)
            _StartDtTm = value
        End Set
    End Property
    ''' <summary>
    ''' Empty when the source row's end time is DBNull. The loader uses no other value to mark a
    ''' message with no end.
    ''' </summary>
    Private _EndDtTm As Nullable(Of DateTimeOffset)
    <DataMember()> _
    Public Overridable Property EndDtTm() As Nullable(Of DateTimeOffset)
        Get
            Return _EndDtTm
        End Get
        Set(ByVal value As Nullable(Of DateTimeOffset))
            _EndDtTm = value
        End Set
    End Property
#End Region

End Class

Public Class BroadcastMessageReadOnlyConvertor

#Region "Properties"

    ''' <summary>
    ''' Holds the entity from the most recent public call. LoadBroadcastMessageReadOnly appends to
    ''' this field, so it must be assigned before that helper runs.
    ''' </summary>
    Private _entity As BroadcastMessageReadOnlyDatasetEntity

    Public Overridable Property Entity() As BroadcastMessageReadOnlyDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As BroadcastMessageReadOnlyDatasetEntity)
            _entity = value
        End Set
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Replaces _entity on every call, so results never pile up across calls. An empty table yields
    ''' an entity with an empty list.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As Datasets.BroadcastMessageReadOnlyDataset) As BroadcastMessageReadOnlyDatasetEntity

        ' ** Instantiate the collection.
        _entity = New BroadcastMessageReadOnlyDatasetEntity

        ' ** The datadapter fill method populates the dataset table.
        Dim tableBroadcastMessageReadOnly As Datasets.BroadcastMessageReadOnlyDataset.BroadcastMessageReadOnlyDataTable = thisDataset.BroadcastMessageReadOnly

        ' ** Copy the datatable data into collection
        LoadBroadcastMessageReadOnly(tableBroadcastMessageReadOnly)

        Return _entity

    End Function

    ''' <summary>
    ''' Keeps only a reference to the caller's entity. No row of thisDataset is added, changed or
    ''' deleted.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As Datasets.BroadcastMessageReadOnlyDataset, ByVal entity As BroadcastMessageReadOnlyDatasetEntity)

        ' ** The entity is filled in the service, where it is available outside
        ' ** this wrapper.
        _entity = entity

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Creates one new record per row and appends it to the live list in table order. The deleted
    ''' list is never filled here.
    ''' </summary>
    Private Sub LoadBroadcastMessageReadOnly(ByVal tableBroadcastMessageReadOnly As Datasets.BroadcastMessageReadOnlyDataset.BroadcastMessageReadOnlyDataTable)

        Dim BroadcastMessageReadOnly As BroadcastMessageReadOnly
        Dim rowBroadcastMessageReadOnly As Datasets.BroadcastMessageReadOnlyDataset.BroadcastMessageReadOnlyRow

        For Each rowBroadcastMessageReadOnly In tableBroadcastMessageReadOnly.Rows

            BroadcastMessageReadOnly = New BroadcastMessageReadOnly
            BroadcastMessageReadOnly.ID = rowBroadcastMessageReadOnly.ID
            BroadcastMessageReadOnly.Body = rowBroadcastMessageReadOnly.Body
            BroadcastMessageReadOnly.UserID = rowBroadcastMessageReadOnly.UserID
            BroadcastMessageReadOnly.StartDtTm = rowBroadcastMessageReadOnly.StartDtTm
            ' Typed row getters throw on DBNull, so EndDtTm must be tested before it is read.
            If rowBroadcastMessageReadOnly.IsEndDtTmNull Then
                BroadcastMessageReadOnly.EndDtTm = Nothing
            Else
                BroadcastMessageReadOnly.EndDtTm = rowBroadcastMessageReadOnly.EndDtTm
            End If

            _entity.BroadcastMessageReadOnlyList.Add(BroadcastMessageReadOnly)

        Next

    End Sub


#End Region

End Class

''' <summary>
''' Serializable container sent with the records. Field initializers create all three lists on
''' construction, but DataContract deserialization does not run them, so after a round trip their
''' values come from the message.
''' </summary>
<DataContract()> Public Class BroadcastMessageReadOnlyDatasetEntity

#Region "Public Properties"

    Private _disconnected As Boolean
    <DataMember()> _
    Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(ByVal value As Boolean)
            _disconnected = value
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


#Region "Service Property"

    Private _ServiceMessages As New Base.BusinessObjects.ServiceList(Of String)
    <DataMember()> _
    Public Overridable Property ServiceMessages() As Base.BusinessObjects.ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(ByVal value As Base.BusinessObjects.ServiceList(Of String))
            _ServiceMessages = value
        End Set
    End Property

#End Region

#Region "BroadcastMessageReadOnlyList Property"

    Private _BroadcastMessageReadOnlyList As New Base.BusinessObjects.ServiceList(Of BroadcastMessageReadOnly)
    <DataMember()> _
    Public Overridable Property BroadcastMessageReadOnlyList() As Base.BusinessObjects.ServiceList(Of BroadcastMessageReadOnly)
        Get
            Return _BroadcastMessageReadOnlyList
        End Get
        Set(ByVal value As Base.BusinessObjects.ServiceList(Of BroadcastMessageReadOnly))
            _BroadcastMessageReadOnlyList = value
        End Set
    End Property

    ''' <summary>
    ''' Neither convertor method reads or fills this list.
    ''' </summary>
    Private _BroadcastMessageReadOnlyDeletedList As New Base.BusinessObjects.ServiceList(Of BroadcastMessageReadOnly)
    <DataMember()> _
    Public Overridable Property BroadcastMessageReadOnlyDeletedList() As Base.BusinessObjects.ServiceList(Of BroadcastMessageReadOnly)
        Get
            Return _BroadcastMessageReadOnlyDeletedList
        End Get
        Set(ByVal value As Base.BusinessObjects.ServiceList(Of BroadcastMessageReadOnly))
            _BroadcastMessageReadOnlyDeletedList = value
        End Set
    End Property
#End Region

End Class
