' Turns the rows of a typed AuthorizationKeys data table into serializable objects. Each object
' pairs a local agency and a clinic with a key string. The objects are carried in a container that
' also holds a disconnected flag, a session guid and service messages. Data moves one way through
' the converter: LoadDatasetIntoCollection makes a fresh container, walks the table row by row and
' adds one object per row to the container's list. The converter keeps the container it last built
' or was given in one field, exposed by Entity, so each call replaces what the previous call left
' there.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.SystemAdministration.Datasets
Imports WCDS = TALMEBEX.Services.SystemAdministration.Datasets.WICCodesDescriptionsDataSet
Imports System.Runtime.Serialization

<DataContract()> _
Public Class AuthorizationKeys
    Inherits WICBusinessObject 
    
#Region " Member Variables "
    ''' <summary>
    ''' Declared as Short, so the agency id can only hold values from -32768 to 32767, while the
    ''' clinic id below is a full Integer; the loader assigns the row value straight in.
    ''' </summary>
    Private _FFLocalAgencyId As Short 
    Private _LocalAgencyName As String 
    Private _FFClinicId As Integer 
    Private _clinicName As String 
    ''' <summary>
    ''' The loader sets this to Nothing when the row's key column is null, so readers must handle
    ''' Nothing here but not in the name and id fields.
    ''' </summary>
    Private _AuthorizationKey As String 
#End Region

#Region " Properties "

	<DataMember()> _
    Public Overridable Property FFLocalAgencyId() As Short 
        Get
            Return _FFLocalAgencyId
        End Get
        Set(ByVal Value As Short)
            _FFLocalAgencyId = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LocalAgencyName() As String 
        Get
            Return _LocalAgencyName
        End Get
        Set(ByVal Value As String)
            _LocalAgencyName = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FFClinicId() As Integer 
        Get
            Return _FFClinicId
        End Get
        Set(ByVal Value As Integer)
            _FFClinicId = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property clinicName() As String 
        Get
            Return _clinicName
        End Get
        Set(ByVal Value As String)
            _clinicName = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AuthorizationKey() As String 
        Get
            Return _AuthorizationKey
        End Get
        Set(ByVal Value As String)
            _AuthorizationKey = Value
        End Set
    End Property

#End Region

End Class

''' <summary>
''' One instance holds one container at a time, so two callers sharing an instance see whichever
''' load or assignment ran last.
''' </summary>
Public Class AuthorizationKeysConvertor
#Region " Member Variables "
    Private _entity As AuthorizationKeysDataSetEntity
#End Region

    Public Overridable Property Entity() As AuthorizationKeysDataSetEntity
        Get
            Return _entity
        End Get
        Set(ByVal Value As AuthorizationKeysDataSetEntity)
            _entity = Value
        End Set
    End Property

    'For the Select method 
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As AuthorizationKeysDataSet) As AuthorizationKeysDataSetEntity
		' A new container is made on every call, so rows from an earlier call never carry over and
		' an object returned earlier is not changed by later loads.
		_entity = New AuthorizationKeysDataSetEntity

        Dim thisAuthorizationKeysDataTable As AuthorizationKeysDataSet.AuthorizationKeysDataTable = thisDataset.AuthorizationKeys 
        ' This must run after the container is created, because LoadAuthorizationKeys adds to
        ' _entity's list and would hit a Nothing reference if _entity were unset.
        LoadAuthorizationKeys(thisAuthorizationKeysDataTable)
        Return _entity
    End Function

    'For the update method 
    Public Overridable Sub LoadCollectionIntoDataset(byval thisDataset As AuthorizationKeysDataSet, byval entity As AuthorizationKeysDataSetEntity)
		' Replaces the held container with the caller's object, so Entity afterwards returns that
		' same object.
		_entity = entity
    End Sub

    ''' <summary>
    ''' Requires _entity to be set already. Rows are added in the table's row order, and an empty
    ''' table leaves the list empty rather than Nothing.
    ''' </summary>
    Private Sub LoadAuthorizationKeys(ByVal tableAuthorizationKeys As AuthorizationKeysDataSet.AuthorizationKeysDataTable)

        Dim rows As DataRowCollection= tableAuthorizationKeys.Rows
        Dim thisAuthorizationKeys As AuthorizationKeys 
        ' For Each casts each DataRow to the typed row class, so the collection must hold rows of
        ' this table type or the cast throws.
        For Each thisAuthorizationKeysRow As AuthorizationKeysDataSet.AuthorizationKeysRow In rows

            thisAuthorizationKeys = New AuthorizationKeys
             ' The agency and clinic columns are copied with no null test; only the key column is
             ' tested below.
             thisAuthorizationKeys.FFLocalAgencyId =  thisAuthorizationKeysRow.FFLocalAgencyId 
            thisAuthorizationKeys.LocalAgencyName =  thisAuthorizationKeysRow.LocalAgencyName 
            thisAuthorizationKeys.FFClinicId =  thisAuthorizationKeysRow.FFClinicId 
            thisAuthorizationKeys.clinicName =  thisAuthorizationKeysRow.clinicName 
            ' Testing IsAuthorizationKeyNull first means a database null is stored as Nothing and
            ' is never read through the typed accessor.
            If thisAuthorizationKeysRow.IsAuthorizationKeyNull() Then
               thisAuthorizationKeys.AuthorizationKey = Nothing
            Else
               thisAuthorizationKeys.AuthorizationKey =  thisAuthorizationKeysRow.AuthorizationKey 
            End If
            _entity.AuthorizationKeysList.Add(thisAuthorizationKeys)
        Next thisAuthorizationKeysRow
    End Sub

End Class

''' <summary>
''' Serializable payload produced by the converter. The lists are created by field initializers when
''' the object is built with New. DataContractSerializer does not run those initializers, so after
''' deserialization each list holds whatever the message carried.
''' </summary>
<DataContract()> _
Public Class AuthorizationKeysDataSetEntity
#Region " Member Variables "
     Private _disconnected As Boolean
     Private _sessionID As Guid 
     Private _ServiceMessages As new ServiceList(of String)
     Private _AuthorizationKeysList As new ServiceList(of AuthorizationKeys)
     ''' <summary>
     ''' A second list of the same element type, kept apart from AuthorizationKeysList; the
     ''' converter here fills only AuthorizationKeysList.
     ''' </summary>
     Private _AuthorizationKeysDeletedList As new ServiceList(of AuthorizationKeys)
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
    Public Overridable Property AuthorizationKeysList() As ServiceList(Of AuthorizationKeys)
        Get
            Return _AuthorizationKeysList
        End Get
        Set(ByVal value As ServiceList(Of AuthorizationKeys))
            _AuthorizationKeysList = value
        End Set
    End Property 

    <DataMember()> _
    Public Overridable Property AuthorizationKeysDeletedList() As ServiceList(Of AuthorizationKeys)
        Get
            Return _AuthorizationKeysDeletedList
        End Get
        Set(ByVal value As ServiceList(Of AuthorizationKeys))
            _AuthorizationKeysDeletedList = value
        End Set
    End Property 
#End Region

End Class
