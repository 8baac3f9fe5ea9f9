' Serializable data-contract container for EBT message type codes, with a disconnected flag, a
' session ID, a list of service message strings and a list for deleted codes.
' EBTMessageTypesReadOnlyConvertor creates one per load and fills only EBTMessageTypeCodeList; the
' other members keep their defaults unless a caller sets them.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization
<DataContract()> _
Public Class EBTMessageTypeReadOnlyDatasetEntity
    ''' <summary>
    ''' Disconnected starts False, and no code here changes it.
    ''' </summary>
    Private _disconnected As Boolean
    <DataMember()> _
    Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(ByVal Value As Boolean)
            _disconnected = Value
        End Set
    End Property

    Private _sessionID As System.Guid
    <DataMember()> _
    Public Overridable Property SessionID() As System.Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal Value As System.Guid)
            _sessionID = Value
        End Set
    End Property
    ''' <summary>
    ''' ServiceMessages starts as an empty list of plain strings, so callers can append messages
    ''' without creating the list first.
    ''' </summary>
    Private _ServiceMessages As New TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of String)
    <DataMember()> _
    Public Overridable Property ServiceMessages() As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(ByVal Value As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of String))
            _ServiceMessages = Value
        End Set
    End Property

    ''' <summary>
    ''' Both code lists are created empty with the container and are Nothing only if a caller
    ''' assigns Nothing through the setter.
    ''' </summary>
    Private _EBTMessageTypeCodeList As New TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of EBTMessageTypeCode)
    <DataMember()> _
    Public Overridable Property EBTMessageTypeCodeList() As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of EBTMessageTypeCode)
        Get
            Return _EBTMessageTypeCodeList
        End Get
        Set(ByVal Value As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of EBTMessageTypeCode))
            _EBTMessageTypeCodeList = Value
        End Set
    End Property

    Private _EBTMessageTypeCodeDeletedList As New TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of EBTMessageTypeCode)
    <DataMember()> _
    Public Overridable Property EBTMessageTypeCodeDeletedList() As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of EBTMessageTypeCode)
        Get
            Return _EBTMessageTypeCodeDeletedList
        End Get
        Set(ByVal Value As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of EBTMessageTypeCode))
            _EBTMessageTypeCodeDeletedList = Value
        End Set
    End Property

End Class
