' Groups the sync log results and open clinic entries from one load into a single WCF data
' contract, alongside session and status values. SynchLogConvertor fills only SynchLogResultList
' and OpenClinicList. Disconnected, SessionID, ServiceMessages and the two deleted lists keep
' their defaults unless other code sets them.
Imports TALMEBEX.Services.Base.BusinessObjects
<Runtime.Serialization.DataContractAttribute()>
Public Class SynchLogResultDatasetEntity

#Region " Fields "
    Private _disconnected As Boolean
    ''' <summary>
    ''' Holds Guid.Empty until it is assigned.
    ''' </summary>
    Private _sessionID As Guid
    ''' <summary>
    ''' Each list field starts as an empty ServiceList, so a fresh instance can be filled with Add
    ''' straight away. The setters accept any value, including Nothing, so a caller that replaces a
    ''' list takes over that guarantee.
    ''' </summary>
    Private _ServiceMessages As ServiceList(Of String) = New ServiceList(Of String)
    Private _SynchLogResultList As ServiceList(Of SynchLogResult) = New ServiceList(Of SynchLogResult)
    Private _SynchLogResultDeletedList As ServiceList(Of SynchLogResult) = New ServiceList(Of SynchLogResult)
    Private _OpenClinicList As ServiceList(Of OpenClinic) = New ServiceList(Of OpenClinic)
    Private _OpenClinicDeletedList As ServiceList(Of OpenClinic) = New ServiceList(Of OpenClinic)

#End Region

#Region " Properties "
    <Runtime.Serialization.DataMember()>
    Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(value As Boolean)
            _disconnected = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(value As Guid)
            _sessionID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(value As ServiceList(Of String))
            _ServiceMessages = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property SynchLogResultList() As ServiceList(Of SynchLogResult)
        Get
            Return _SynchLogResultList
        End Get
        Set(value As ServiceList(Of SynchLogResult))
            _SynchLogResultList = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property SynchLogResultDeletedList() As ServiceList(Of SynchLogResult)
        Get
            Return _SynchLogResultDeletedList
        End Get
        Set(value As ServiceList(Of SynchLogResult))
            _SynchLogResultDeletedList = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property OpenClinicList() As ServiceList(Of OpenClinic)
        Get
            Return _OpenClinicList
        End Get
        Set(value As ServiceList(Of OpenClinic))
            _OpenClinicList = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property OpenClinicDeletedList() As ServiceList(Of OpenClinic)
        Get
            Return _OpenClinicDeletedList
        End Get
        Set(value As ServiceList(Of OpenClinic))
            _OpenClinicDeletedList = value
        End Set
    End Property

#End Region

End Class
