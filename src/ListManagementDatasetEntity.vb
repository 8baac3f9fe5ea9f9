Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' ListManagementDatasetEntity is a collection of the following classes: CodeTypeEntity <br></br>
''' </summary>
<DataContract()> _
Public Class ListManagementDatasetEntity

#Region " Private Members "

    ''' <summary>
    ''' Every DataMember below uses its property name as the wire name, so renaming a property
    ''' changes the contract.
    ''' </summary>
    Private _disconnected As Boolean
    Private _sessionID As System.Guid
    ''' <summary>
    ''' These initializers run only when the object is built with New. DataContractSerializer does
    ''' not run them on deserialization, so a received entity holds whatever the sender sent, which
    ''' may be Nothing.
    ''' </summary>
    Private _ServiceMessages As New ServiceList(Of String)
    Private _CodeTypeList As New ServiceList(Of CodeType)
    ''' <summary>
    ''' ListManagementConvertor deletes these code types, with their codes and texts, only after
    ''' every add and update.
    ''' </summary>
    Private _CodeTypeDeletedList As New ServiceList(Of CodeType)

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
    ''' Contains a list of CodeType ojbects that directly map to the CodeTypeDataTable
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CodeTypeList() As ServiceList(Of CodeType)
        Get
            Return Me._CodeTypeList
        End Get
        Set(ByVal Value As ServiceList(Of CodeType))
            Me._CodeTypeList = Value
        End Set
    End Property

    ''' <summary>
    ''' Contains a list of deleted CodeType ojbects
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CodeTypeDeletedList() As ServiceList(Of CodeType)
        Get
            Return Me._CodeTypeDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of CodeType))
            Me._CodeTypeDeletedList = Value
        End Set
    End Property

#End Region

End Class
