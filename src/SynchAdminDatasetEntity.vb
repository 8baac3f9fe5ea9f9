' Holds the object graph that SynchAdminConvertor fills from a SynchAdminDataset and writes back
' to one, marked as a data contract for serialization. Sync groups to add or update are kept in
' SyncGroupList, and groups to remove in SyncGroupDeletedList, which the convertor applies after
' all additions and updates.
Imports TALMEBEX.Services.SystemAdministration.DataAccess
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.BusinessObjects
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.SystemAdministration.Datasets

<DataContract()> _
Public Class SynchAdminDatasetEntity


#Region " Private Members "

    ''' <summary>
    ''' Disconnected, SessionID and ServiceMessages travel with the entity but are not read or
    ''' written by the convertor.
    ''' </summary>
    Private _disconnected As Boolean
    Private _sessionID As Guid

    Private _ServiceMessages As New ServiceList(Of String)

    ''' <summary>
    ''' Both group lists start out empty rather than Nothing on construction, so the convertor can
    ''' add to them or iterate them straight away.
    ''' </summary>
    Private _SyncGroupList As New ServiceList(Of SyncGroup)
    Private _SyncGroupDeletedList As New ServiceList(Of SyncGroup)

#End Region

#Region " Constructors "

#End Region

#Region " Properties "


    <DataMember()>
    Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(ByVal value As Boolean)
            _disconnected = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal value As Guid)
            _sessionID = value
        End Set
    End Property


    <DataMember()>
    Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(ByVal value As ServiceList(Of String))
            _ServiceMessages = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property SyncGroupList() As ServiceList(Of SyncGroup)
        Get
            Return _SyncGroupList
        End Get
        Set(ByVal value As ServiceList(Of SyncGroup))
            _SyncGroupList = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property SyncGroupDeletedList() As ServiceList(Of SyncGroup)
        Get
            Return _SyncGroupDeletedList
        End Get
        Set(ByVal value As ServiceList(Of SyncGroup))
            _SyncGroupDeletedList = value
        End Set
    End Property

#End Region

End Class
