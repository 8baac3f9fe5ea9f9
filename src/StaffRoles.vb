' Holds one StaffRoles record as a data contract: three Guid values, a Name and a pair of
' StaffRoleUnitPermissions lists. It is the item type of the StaffRolesList and
' StaffRolesDeletedList pair on StaffClinics, so it forms the middle level of that serialized
' tree. All properties are plain backing-field accessors; nothing links the Guid values to the
' lists or checks them.
Imports System.Runtime.Serialization

''' <remarks>
'''   --------------------------------------------------------------------------------------
'''   Change Hostory:
'''   11/19/2015              Moved code to improve efficiency
'''   --------------------------------------------------------------------------------------
''' </remarks>
<DataContract()> _
Public Class StaffRoles
    Inherits Services.Base.BusinessObjects.WICBusinessObject

#Region "Constructors"

    ''' <summary>
    ''' default constructor
    ''' </summary>
    ''' <remarks>Modified: 2012.08.14; ControlFreak v.3.1.2311.20955</remarks>
    Public Sub New()
        ' The two permission lists are created by their field initializers, which run right after
        ' this base call.
        MyBase.New()
    End Sub

#End Region

    ' The physical properties

#Region " ClnStfp_ID Property "

    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    Private _ClnStfp_ID As System.Guid
    ''' <summary>
    ''' All three Guid values default to Guid.Empty and are set independently; nothing here checks
    ''' that Role_ID or ClnStfp_ID match any other record.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ClnStfp_ID() As System.Guid
        Get
            Return _ClnStfp_ID
        End Get
        Set(ByVal Value As System.Guid)
            _ClnStfp_ID = Value
        End Set
    End Property

#End Region

#Region " ID Property "

    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    Private _ID As System.Guid
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As System.Guid)
            _ID = Value
        End Set
    End Property

#End Region

#Region " Role_ID Property "

    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    Private _Role_ID As System.Guid
    <DataMember()> _
    Public Overridable Property Role_ID() As System.Guid
        Get
            Return _Role_ID
        End Get
        Set(ByVal Value As System.Guid)
            _Role_ID = Value
        End Set
    End Property

#End Region

#Region " Name Property "

    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    Private _Name As String
    <DataMember()> _
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

#End Region

    ' The relationship properties

#Region " StaffRoleUnitPermissionsList Property "

    ''' <summary>
    ''' Filled only by the New initializer or the setter; an instance created by
    ''' DataContractSerializer skips the initializer, so this is Nothing when the incoming data
    ''' lacks the member.
    ''' </summary>
    Private _StaffRoleUnitPermissionsList As New Services.Base.BusinessObjects.ServiceList(Of StaffRoleUnitPermissions)
    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property StaffRoleUnitPermissionsList() As Services.Base.BusinessObjects.ServiceList(Of StaffRoleUnitPermissions)
        Get
            Return _StaffRoleUnitPermissionsList
        End Get
        Set(ByVal Value As Services.Base.BusinessObjects.ServiceList(Of StaffRoleUnitPermissions))
            _StaffRoleUnitPermissionsList = Value
        End Set
    End Property

#End Region

#Region " StaffRoleUnitPermissionsDeletedList Property "

    ''' <summary>
    ''' Separate from StaffRoleUnitPermissionsList; no code here moves items between the two, and
    ''' the setter accepts Nothing without a check.
    ''' </summary>
    Private _StaffRoleUnitPermissionsDeletedList As New Services.Base.BusinessObjects.ServiceList(Of StaffRoleUnitPermissions)
    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property StaffRoleUnitPermissionsDeletedList() As Services.Base.BusinessObjects.ServiceList(Of StaffRoleUnitPermissions)
        Get
            Return _StaffRoleUnitPermissionsDeletedList
        End Get
        Set(ByVal Value As Services.Base.BusinessObjects.ServiceList(Of StaffRoleUnitPermissions))
            _StaffRoleUnitPermissionsDeletedList = Value
        End Set
    End Property

#End Region

End Class
