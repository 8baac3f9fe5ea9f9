' Converts the rows of a typed BatchLogResult data table into serializable log-entry objects. The
' objects are held in a container with a disconnected flag, a session guid and service messages.
' LoadDatasetIntoCollection builds a new container, then LoadBatchLogResult walks the table,
' copies each row's columns and adds one object per row. During the copy, null Detail and
' SortOrder become Nothing and a null GroupId becomes Guid.Empty. The converter keeps its current
' container in one field read through Entity, so each load or LoadCollectionIntoDataset call
' replaces it.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.SystemAdministration.Datasets
Imports WCDS = TALMEBEX.Services.SystemAdministration.Datasets.WICCodesDescriptionsDataSet
Imports System.Runtime.Serialization

<DataContract()> _
Public Class BatchLogResult
    Inherits WICBusinessObject 
    
#Region " Member Variables "
    Private _ID As Guid 
    Private _BatchCd As String 
    Private _RecordCd As String 
    Private _InsertDt As Date 
    Private _Detail As String 
    ''' <summary>
    ''' A raw byte array, so two entries compare by array reference under default equality, not by
    ''' content.
    ''' </summary>
    Private _SortOrder As Byte() 
    ''' <summary>
    ''' Declared nullable, but the loader never leaves it Nothing. For example, a row whose GroupId
    ''' column is null yields GroupId = Guid.Empty with HasValue True, the same as a row that stores
    ''' the empty guid.
    ''' </summary>
    Private _GroupId As Guid? 
#End Region

#Region " Properties "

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
    Public Overridable Property BatchCd() As String 
        Get
            Return _BatchCd
        End Get
        Set(ByVal Value As String)
            _BatchCd = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RecordCd() As String 
        Get
            Return _RecordCd
        End Get
        Set(ByVal Value As String)
            _RecordCd = Value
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
    Public Overridable Property Detail() As String 
        Get
            Return _Detail
        End Get
        Set(ByVal Value As String)
            _Detail = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SortOrder() As Byte() 
        Get
            Return _SortOrder
        End Get
        Set(ByVal Value As Byte())
            _SortOrder = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property GroupId() As Guid? 
        Get
            Return _GroupId
        End Get
        Set(ByVal Value As Guid?)
            _GroupId = Value
        End Set
    End Property

#End Region

End Class

''' <summary>
''' One instance holds one container at a time; a later load or assignment replaces the earlier one
''' for every caller of Entity.
''' </summary>
Public Class BatchLogResultConvertor
#Region " Member Variables "
    Private _entity As BatchLogResultDatasetEntity
#End Region

    Public Overridable Property Entity() As BatchLogResultDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal Value As BatchLogResultDatasetEntity)
            _entity = Value
        End Set
    End Property

    'For the Select method 
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As BatchLogResultDataset) As BatchLogResultDatasetEntity
		' A new container is made on each call, so the returned list holds only this dataset's
		' rows, and an object returned earlier is left as it was.
		_entity = New BatchLogResultDatasetEntity

        Dim thisBatchLogResultDataTable As BatchLogResultDataset.BatchLogResultDataTable = thisDataset.BatchLogResult 
        ' Must follow the container's creation, because LoadBatchLogResult adds to _entity's list.
        LoadBatchLogResult(thisBatchLogResultDataTable)
        Return _entity
    End Function

    'For the update method 
    Public Overridable Sub LoadCollectionIntoDataset(byval thisDataset As BatchLogResultDataset, byval entity As BatchLogResultDatasetEntity)
		' Only replaces the held container with the caller's object; Entity then returns it.
		_entity = entity
    End Sub

    ''' <summary>
    ''' Requires _entity to be set first. Rows are added in table order, and an empty table gives an
    ''' empty list.
    ''' </summary>
    Private Sub LoadBatchLogResult(ByVal tableBatchLogResult As BatchLogResultDataset.BatchLogResultDataTable)

        Dim rows As DataRowCollection= tableBatchLogResult.Rows
        Dim thisBatchLogResult As BatchLogResult 
        ' Each DataRow is cast to the typed row class by For Each, so a row of another type
        ' throws.
        For Each thisBatchLogResultRow As BatchLogResultDataset.BatchLogResultRow In rows

            thisBatchLogResult = New BatchLogResult
             ' ID, BatchCd, RecordCd and InsertDt are copied with no null test; only Detail,
             ' SortOrder and GroupId are tested below.
             thisBatchLogResult.ID =  thisBatchLogResultRow.ID 
            thisBatchLogResult.BatchCd =  thisBatchLogResultRow.BatchCd 
            thisBatchLogResult.RecordCd =  thisBatchLogResultRow.RecordCd 
            thisBatchLogResult.InsertDt =  thisBatchLogResultRow.InsertDt 
            ' Each Is...Null check runs before its typed accessor, so a database null becomes
            ' Nothing or an empty guid instead of being read directly.
            If thisBatchLogResultRow.IsDetailNull() Then
               thisBatchLogResult.Detail = Nothing
            Else
               thisBatchLogResult.Detail =  thisBatchLogResultRow.Detail 
            End If
            If thisBatchLogResultRow.IsSortOrderNull() Then
               thisBatchLogResult.SortOrder = Nothing
            Else
               thisBatchLogResult.SortOrder =  thisBatchLogResultRow.SortOrder 
            End If
            ' Unlike Detail and SortOrder, a null here becomes Guid.Empty rather than Nothing.
            If thisBatchLogResultRow.IsGroupIdNull() Then
               thisBatchLogResult.GroupId = Guid.Empty
            Else
               thisBatchLogResult.GroupId =  thisBatchLogResultRow.GroupId 
            End If
            ' Added after all fields are set, so the list never holds a half-filled entry from
            ' this loop.
            _entity.BatchLogResultList.Add(thisBatchLogResult)
        Next thisBatchLogResultRow
    End Sub

End Class

''' <summary>
''' Serializable payload produced by the converter. The lists are created by field initializers
''' under New, which DataContractSerializer does not run, so after deserialization they hold what
''' the message carried.
''' </summary>
<DataContract()> _
Public Class BatchLogResultDatasetEntity
#Region " Member Variables "
     Private _disconnected As Boolean
     Private _sessionID As Guid 
     Private _ServiceMessages As new ServiceList(of String)
     Private _BatchLogResultList As new ServiceList(of BatchLogResult)
     ''' <summary>
     ''' Kept apart from BatchLogResultList; the converter fills only BatchLogResultList.
     ''' </summary>
     Private _BatchLogResultDeletedList As new ServiceList(of BatchLogResult)
#End Region

#Region " Properties "
	<DataMember()> _
    Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(ByVal Value As Boolean)
            _disconnected = Value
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
	Public Overridable Property ServiceMessages() As ServiceList(Of String)
		Get
			Return _ServiceMessages
		End Get
		Set(ByVal value As ServiceList(Of String))
			_ServiceMessages = value
		End Set
	End Property

    <DataMember()> _
    Public Overridable Property BatchLogResultList() As ServiceList(Of BatchLogResult)
        Get
            Return _BatchLogResultList
        End Get
        Set(ByVal value As ServiceList(Of BatchLogResult))
            _BatchLogResultList = value
        End Set
    End Property 

    <DataMember()> _
    Public Overridable Property BatchLogResultDeletedList() As ServiceList(Of BatchLogResult)
        Get
            Return _BatchLogResultDeletedList
        End Get
        Set(ByVal value As ServiceList(Of BatchLogResult))
            _BatchLogResultDeletedList = value
        End Set
    End Property 
#End Region

End Class
