' Carries a set of clinic search results across a data contract. ClinicSearchList holds the
' current items, and ClinicSearchDeletedList holds the items whose rows the convertor deletes. A
' session Guid, a Disconnected flag and a list of message strings travel with them.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContractAttribute()> _
Public Class ClinicSearchResultsDatasetEntity
    Private _disconnected As Boolean
    Private _sessionID As System.Guid

    ''' <summary>
    ''' These initializers run when the class is built with New. DataContractSerializer creates
    ''' objects without running them, so after deserialization each list is whatever the message
    ''' carried.
    ''' </summary>
    Private _ServiceMessages As ServiceList(Of String) = New ServiceList(Of String)()
    Private _ClinicSearchList As ServiceList(Of ClinicSearch) = New ServiceList(Of ClinicSearch)()
    Private _ClinicSearchDeletedList As ServiceList(Of ClinicSearch) = New ServiceList(Of ClinicSearch)()


    <DataMemberAttribute()> _
    Public Overridable Property Disconnected() As Boolean
        Get
            Return Me._disconnected
        End Get
        Set(ByVal value As Boolean)
            Me._disconnected = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property SessionID() As System.Guid
        Get
            Return Me._sessionID
        End Get
        Set(ByVal value As System.Guid)
            Me._sessionID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return Me._ServiceMessages
        End Get
        Set(ByVal value As ServiceList(Of String))
            Me._ServiceMessages = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property ClinicSearchList() As ServiceList(Of ClinicSearch)
        Get
            Return Me._ClinicSearchList
        End Get
        Set(ByVal value As ServiceList(Of ClinicSearch))
            ' The setter replaces the list object itself, so a reference taken earlier from the
            ' getter no longer sees later additions.
            Me._ClinicSearchList = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property ClinicSearchDeletedList() As ServiceList(Of ClinicSearch)
        Get
            Return Me._ClinicSearchDeletedList
        End Get
        Set(ByVal value As ServiceList(Of ClinicSearch))
            Me._ClinicSearchDeletedList = value
        End Set
    End Property

End Class
