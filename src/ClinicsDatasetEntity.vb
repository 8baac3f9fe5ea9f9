' Carries clinics across a data contract in the same shape as ClinicSearchResultsDatasetEntity. It
' holds a current ClinicList, a ClinicDeletedList for removed clinics, a session Guid, a
' Disconnected flag and message strings.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContractAttribute()> _
Public Class ClinicsDatasetEntity
    Private _disconnected As Boolean
    Private _sessionID As System.Guid

    ''' <summary>
    ''' The lists are created up front for objects built with New. A deserialized instance holds
    ''' only what the message carried, because DataContractSerializer skips field initializers.
    ''' </summary>
    Private _ServiceMessages As ServiceList(Of String) = New ServiceList(Of String)()
    Private _ClinicList As ServiceList(Of Clinic) = New ServiceList(Of Clinic)()
    Private _ClinicDeletedList As ServiceList(Of Clinic) = New ServiceList(Of Clinic)()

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
    Public Overridable Property ClinicList() As ServiceList(Of Clinic)
        Get
            Return Me._ClinicList
        End Get
        Set(ByVal value As ServiceList(Of Clinic))
            ' Assigning a new list swaps the object, so references taken earlier keep pointing at
            ' the old list and miss later changes.
            Me._ClinicList = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property ClinicDeletedList() As ServiceList(Of Clinic)
        Get
            Return Me._ClinicDeletedList
        End Get
        Set(ByVal value As ServiceList(Of Clinic))
            Me._ClinicDeletedList = value
        End Set
    End Property

End Class
