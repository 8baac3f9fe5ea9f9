' Carries one security role over a WCF data contract: its ID, name and status, insert and modify
' audit stamps, and four child lists. SecurityUserList and SecurityUnitPermissionList hold the
' role's users and unit permissions. SecurityUserDeletedList and SecurityUnitPermissionDeletedList
' are separate collections of the same item types. SignatureCaptureConvertor shows how such a pair
' is applied: live items are written first, then items in the deleted list are looked up by ID and
' deleted. Every property is a plain overridable DataMember accessor that neither checks nor
' changes its value.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class SecurityRole
    Inherits WICBusinessObject

    ''' <summary>
    ''' ID is not generated here; a role built with New keeps the Guid default until a caller
    ''' assigns one.
    ''' </summary>
    Private _ID As Guid
    Private _Name, _Status As String
    ''' <summary>
    ''' Nothing in this class stamps the audit pairs, so they keep their Guid and DateTime defaults
    ''' unless a caller fills them.
    ''' </summary>
    Private _InsertStfpID, _ModifyStfpID As Guid
    Private _InsertDt, _ModifyDt As DateTime

    ''' <summary>
    ''' The four lists start empty for an instance built with New. DataContractSerializer does not
    ''' run field initializers when it deserializes, so after a round trip each list is whatever the
    ''' message carried and may be Nothing if that member was absent.
    ''' </summary>
    Private _SecurityUserList As New ServiceList(Of SecurityUser)
    Private _SecurityUserDeletedList As New ServiceList(Of SecurityUser)
    Private _SecurityUnitPermissionList As New ServiceList(Of SecurityUnitPermission)
    Private _SecurityUnitPermissionDeletedList As New ServiceList(Of SecurityUnitPermission)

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
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal value As String)
            _Status = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As DateTime)
            _InsertDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            _ModifyStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As DateTime)
            _ModifyDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SecurityUserList() As ServiceList(Of SecurityUser)
        Get
            Return _SecurityUserList
        End Get
        Set(ByVal value As ServiceList(Of SecurityUser))
            ' The setter swaps the whole list reference, so code that kept the previous list keeps
            ' working on the old instance.
            _SecurityUserList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SecurityUserDeletedList() As ServiceList(Of SecurityUser)
        Get
            Return _SecurityUserDeletedList
        End Get
        Set(ByVal value As ServiceList(Of SecurityUser))
            _SecurityUserDeletedList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SecurityUnitPermissionList() As ServiceList(Of SecurityUnitPermission)
        Get
            Return _SecurityUnitPermissionList
        End Get
        Set(ByVal value As ServiceList(Of SecurityUnitPermission))
            _SecurityUnitPermissionList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SecurityUnitPermissionDeletedList() As ServiceList(Of SecurityUnitPermission)
        Get
            Return _SecurityUnitPermissionDeletedList
        End Get
        Set(ByVal value As ServiceList(Of SecurityUnitPermission))
            _SecurityUnitPermissionDeletedList = value
        End Set
    End Property

End Class
