' Serializable result of an error-log search. SearchErrorLogsList holds the found entries and
' SearchErrorLogsDeletedList is a second list of the same type; the entity also carries service
' messages, a session ID and a disconnected flag. ErrorLogSearchConvertor creates one of these per
' load and fills only SearchErrorLogsList.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

#Region "Entity"
<DataContract()> _
Public Class ErrorLogSearchResultsDatasetEntity
#Region "Class Members"
    Private _disconnected As Boolean
    Private _sessionID As Guid
#End Region

    ''' <summary>
    ''' The three lists are created with the instance, so a new entity has empty lists rather than
    ''' Nothing, and the converter can add to SearchErrorLogsList at once.
    ''' </summary>
    Private _ServiceMessages As New ServiceList(Of String)
    Private _SearchErrorLogsList As New ServiceList(Of SearchErrorLogs)
    Private _SearchErrorLogsDeletedList As New ServiceList(Of SearchErrorLogs)
#Region "Class Properties"
    ''' <summary>
    ''' Gets or sets whether data returned disconnected from the middle-tier.  False indicates that the object is connected to its source.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(ByVal value As Boolean)
            _disconnected = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the sessionID associated with the user who is deleting. 
    ''' </summary>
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
    Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(ByVal Value As ServiceList(Of String))
            _ServiceMessages = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SearchErrorLogsList() As ServiceList(Of SearchErrorLogs)
        Get
            Return _SearchErrorLogsList
        End Get
        Set(value As ServiceList(Of SearchErrorLogs))
            _SearchErrorLogsList = value
        End Set
    End Property

    ''' <summary>
    ''' ErrorLogSearchConvertor does not fill this list, so it stays empty unless a caller adds to
    ''' it.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property SearchErrorLogsDeletedList() As ServiceList(Of SearchErrorLogs)
        Get
            Return _SearchErrorLogsDeletedList
        End Get
        Set(value As ServiceList(Of SearchErrorLogs))
            _SearchErrorLogsDeletedList = value
        End Set
    End Property

#End Region
End Class
#End Region
