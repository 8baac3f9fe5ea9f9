' Wraps the signature images exchanged as a WCF data contract. It holds the live
' SignatureImageList and a SignatureImageDeletedList whose items SignatureCaptureConvertor deletes
' by ID. It also carries a Disconnected flag, a SessionID and a ServiceMessages list of strings.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()>
Public Class SignatureCaptureDataSetEntity
#Region "Members"

    Private _disconnected As Boolean
    Private _sessionID As Guid
    ''' <summary>
    ''' The lists start empty when built with New. DataContractSerializer skips field initializers,
    ''' so after deserialization they hold whatever the message carried.
    ''' </summary>
    Private _ServiceMessages As New ServiceList(Of String)

    Private _SignatureImageList As New ServiceList(Of SignatureImage)
    ''' <summary>
    ''' SignatureCaptureConvertor adds every loaded row to SignatureImageList and never fills the
    ''' deleted list on load.
    ''' </summary>
    Private _SignatureImageDeletedList As New ServiceList(Of SignatureImage)

#End Region

#Region "Properties"


    <DataMember()>
    Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(ByVal value As Boolean)
            _disconnected = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal Value As Guid)
            _sessionID = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(ByVal Value As ServiceList(Of String))
            _ServiceMessages = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property SignatureImageList() As ServiceList(Of SignatureImage)
        Get
            Return _SignatureImageList
        End Get
        Set(ByVal value As ServiceList(Of SignatureImage))
            _SignatureImageList = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property SignatureImageDeletedList() As ServiceList(Of SignatureImage)
        Get
            Return _SignatureImageDeletedList
        End Get
        Set(ByVal value As ServiceList(Of SignatureImage))
            _SignatureImageDeletedList = value
        End Set
    End Property


#End Region

End Class
