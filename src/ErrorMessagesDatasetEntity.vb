' Serializable carrier for ErrorMessageConvertor. ErrorMessageList holds the messages read from
' the table or to be added and updated, and ErrorMessageDeletedList holds the ones whose rows are
' deleted by ID when written back. It also carries a session ID and an exception slot, but has no
' disconnected flag or service message list.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

#Region "Entity"
<DataContract()> _
Public Class ErrorMessagesDatasetEntity
#Region "Class Members"

    Private _entityException As Exception
    Private _sessionID As Guid
#End Region

    ''' <summary>
    ''' Both lists start empty, so on a fresh entity the converter's loops simply run zero times.
    ''' </summary>
    Private _ErrorMessageList As New ServiceList(Of ErrorMessage)
    Private _ErrorMessageDeletedList As New ServiceList(Of ErrorMessage)
#Region "Class Properties"
    <DataMember()> _
    Public Overridable Property EntityException() As Exception
        Get
            Return _entityException
        End Get
        Set(ByVal value As Exception)
            _entityException = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal value As Guid)
            _sessionID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ErrorMessageList() As ServiceList(Of ErrorMessage)
        Get
            Return _ErrorMessageList
        End Get
        Set(value As ServiceList(Of ErrorMessage))
            _ErrorMessageList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ErrorMessageDeletedList() As ServiceList(Of ErrorMessage)
        Get
            Return _ErrorMessageDeletedList
        End Get
        Set(value As ServiceList(Of ErrorMessage))
            _ErrorMessageDeletedList = value
        End Set
    End Property

#End Region
End Class
#End Region
