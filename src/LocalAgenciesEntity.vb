Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' LocalAgenciesEntity is a collection of the following classes: LocalAgencyEntity <br></br>
''' </summary>
<DataContract()> _
Public Class LocalAgenciesEntity

#Region " Private Members "

    ''' <summary>
    ''' Same shape as ListManagementDatasetEntity. The property names are the wire names, so
    ''' renaming one changes the contract.
    ''' </summary>
    Private _disconnected As Boolean
    Private _sessionID As System.Guid
    ''' <summary>
    ''' The initializers apply only to objects built with New. After deserialization these lists
    ''' hold what the sender sent, which may be Nothing.
    ''' </summary>
    Private _ServiceMessages As New ServiceList(Of String)
    Private _LocalAgencyList As New ServiceList(Of LocalAgency)
    ''' <summary>
    ''' Carries the agencies to remove, separately from LocalAgencyList.
    ''' </summary>
    Private _LocalAgencyDeletedList As New ServiceList(Of LocalAgency)

#End Region

#Region " Properties "

    <DataMember()> _
    Public Overridable Property Disconnected() As Boolean
        Get
            Return Me._disconnected
        End Get
        Set(ByVal Value As Boolean)
            Me._disconnected = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SessionID() As System.Guid
        Get
            Return Me._sessionID
        End Get
        Set(ByVal Value As System.Guid)
            Me._sessionID = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns messages that could be provided by the service to the client
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return Me._ServiceMessages
        End Get
        Set(ByVal Value As ServiceList(Of String))
            Me._ServiceMessages = Value
        End Set
    End Property

    ''' <summary>
    ''' Contains a list of LocalAgency ojbects that directly map to the LocalAgencyDataTable
    ''' </summary>
    <DataMember()> _
    Public Overridable Property LocalAgencyList() As ServiceList(Of LocalAgency)
        Get
            Return Me._LocalAgencyList
        End Get
        Set(ByVal Value As ServiceList(Of LocalAgency))
            Me._LocalAgencyList = Value
        End Set
    End Property

    ''' <summary>
    ''' Contains a list of deleted LocalAgency ojbects
    ''' </summary>
    <DataMember()> _
    Public Overridable Property LocalAgencyDeletedList() As ServiceList(Of LocalAgency)
        Get
            Return Me._LocalAgencyDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of LocalAgency))
            Me._LocalAgencyDeletedList = Value
        End Set
    End Property

#End Region

End Class
