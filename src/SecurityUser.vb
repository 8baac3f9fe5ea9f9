' Represents one security user for WCF transfer: an ID, a CSR_ID, a Role_ID, name parts, a job
' title code and a UserID string, each a plain overridable DataMember property. It is the item
' type of SecurityRole's SecurityUserList and SecurityUserDeletedList.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class SecurityUser
    Inherits WICBusinessObject

    Private _ID As Guid
    Private _CSR_ID As Guid
    ''' <summary>
    ''' Role_ID is a non-nullable Guid here, unlike the nullable Role_ID on SecurityUnitPermission,
    ''' so an unset value reads as Guid.Empty instead of Nothing.
    ''' </summary>
    Private _Role_ID As Guid
    ''' <summary>
    ''' The name parts are stored separately and are never joined, trimmed or checked here. Any of
    ''' them may be Nothing, and building a full name is left to callers.
    ''' </summary>
    Private _FirstName, _MiddleInitial, _LastName, _LastNameSuffix, _JobTitleCd As String
    ''' <summary>
    ''' UserID is a String, separate from the Guid ID above, and this class never keeps the two in
    ''' step.
    ''' </summary>
    Private _UserID As String

    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property CSR_ID() As Guid
        Get
            Return _CSR_ID
        End Get
        Set(ByVal value As Guid)
            _CSR_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Role_ID() As Guid
        Get
            Return _Role_ID
        End Get
        Set(ByVal value As Guid)
            _Role_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal value As String)
            _FirstName = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MiddleInitial() As String
        Get
            Return _MiddleInitial
        End Get
        Set(ByVal value As String)
            _MiddleInitial = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LastName() As String
        Get
            Return _LastName
        End Get
        Set(ByVal value As String)
            _LastName = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LastNameSuffix() As String
        Get
            Return _LastNameSuffix
        End Get
        Set(ByVal value As String)
            _LastNameSuffix = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property JobTitleCd() As String
        Get
            Return _JobTitleCd
        End Get
        Set(ByVal value As String)
            _JobTitleCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property UserID() As String
        Get
            Return _UserID
        End Get
        Set(ByVal value As String)
            _UserID = value
        End Set
    End Property

End Class
