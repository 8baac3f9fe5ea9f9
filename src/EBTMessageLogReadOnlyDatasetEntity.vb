' Serializable data-contract container that carries EBT message log copies together with a
' disconnected flag and a session ID. EBTMessageLogReadOnlyConvertor fills only EBTMessageLogList;
' the deleted list, Disconnected and SessionID keep whatever a caller sets.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization
<DataContract()> _
Public Class EBTMessageLogReadOnlyDatasetEntity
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
    ''' Both lists start as empty instances, so a fresh container can be appended to straight away;
    ''' only their setters can make them Nothing.
    ''' </summary>
    Private _EBTMessageLogList As New TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of EBTMessageLogReadOnly)
    <DataMember()> _
    Public Overridable Property EBTMessageLogList() As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of EBTMessageLogReadOnly)
        Get
            Return _EBTMessageLogList
        End Get
        Set(ByVal Value As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of EBTMessageLogReadOnly))
            _EBTMessageLogList = Value
        End Set
    End Property

    Private _EBTMessageLogDeletedList As New TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of EBTMessageLogReadOnly)
    <DataMember()> _
    Public Overridable Property EBTMessageLogDeletedList() As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of EBTMessageLogReadOnly)
        Get
            Return _EBTMessageLogDeletedList
        End Get
        Set(ByVal Value As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of EBTMessageLogReadOnly))
            _EBTMessageLogDeletedList = Value
        End Set
    End Property

End Class
