' Carries a set of EBTOnlineFileSequence records as a data contract. Alongside it sits a second
' list of the same type, named for deleted records, plus a list of service message strings, a
' session ID and a disconnected flag. Every property is a data member, so all five are serialized
' with the object; the private fields themselves are not marked. The object only holds state, and
' filling or reading the lists is up to its callers.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class EBTOnlineFileSequenceEntity
#Region "Class Members"
    Private _disconnected As Boolean
    Private _sessionID As Guid
#End Region
    ''' <summary>
    ''' Created with the instance, so a new entity starts with an empty message list rather than
    ''' Nothing. The setter can still replace it with Nothing.
    ''' </summary>
    Private _ServiceMessages As New ServiceList(Of String)
    Private _EBTOnlineFileSequenceList As New ServiceList(Of EBTOnlineFileSequence)
    ''' <summary>
    ''' Independent of EBTOnlineFileSequenceList: nothing here moves an item between the two lists,
    ''' so a caller that drops a record from the main list must add it here itself.
    ''' </summary>
    Private _EBTOnlineFileSequenceDeletedList As New ServiceList(Of EBTOnlineFileSequence)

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
    Public Overridable Property EBTOnlineFileSequenceList() As ServiceList(Of EBTOnlineFileSequence)
        Get
            Return _EBTOnlineFileSequenceList
        End Get
        Set(value As ServiceList(Of EBTOnlineFileSequence))
            _EBTOnlineFileSequenceList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EBTOnlineFileSequenceDeletedList() As ServiceList(Of EBTOnlineFileSequence)
        Get
            Return _EBTOnlineFileSequenceDeletedList
        End Get
        Set(value As ServiceList(Of EBTOnlineFileSequence))
            _EBTOnlineFileSequenceDeletedList = value
        End Set
    End Property

#End Region
End Class
