' Wraps lists of ForwardFacingID records with a session Guid and an exception slot so they travel
' as one DataContract message; ForwardFacingIDConvertor fills ForwardFacingIDList from a dataset.
' A separate deleted list lets removals be sent alongside current records, and both lists start
' empty.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()>
Public Class ForwardFacingIDDatasetEntity


    ' ** Private Member Variables
    Private _entityException As Exception
    Private _sessionID As Guid
    ''' <summary>
    ''' Initializers run only on construction, not when DataContractSerializer rebuilds an instance,
    ''' so a received entity's lists come from the message.
    ''' </summary>
    Private _ForwardFacingIDList As ServiceList(Of ForwardFacingID) = New ServiceList(Of ForwardFacingID)
    Private _ForwardFacingIDDeletedList As ServiceList(Of ForwardFacingID) = New ServiceList(Of ForwardFacingID)

    ' ** Public Properties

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
    ' ** ForwardFacingID
    <DataMember()> _
    Public Overridable Property ForwardFacingIDList() As ServiceList(Of ForwardFacingID)
        Get
            Return _ForwardFacingIDList
        End Get
        Set(ByVal value As ServiceList(Of ForwardFacingID))
            _ForwardFacingIDList = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property ForwardFacingIDDeletedList() As ServiceList(Of ForwardFacingID)
        Get
            Return _ForwardFacingIDDeletedList
        End Get
        Set(ByVal value As ServiceList(Of ForwardFacingID))
            _ForwardFacingIDDeletedList = value
        End Set
    End Property


End Class
