Imports System.Runtime.Serialization

''' <remarks>
''' This class is used for queried data. It has the logic for Convert Data to be returned
''' back to the Client from the query. This class will never be used for Insert, Update or
''' Delete because those types of functions will used different classes that will always
''' contain the data in the structure found in the respective table. 
''' </remarks>
<DataContract()> _
Public Class StaffRole
    Inherits Services.Base.BusinessObjects.WICBusinessObject

#Region "Constructors"

    ''' <summary>
    ''' default constructor
    ''' </summary>
    ''' <remarks>
    '''   <para>--------------------------------------------------------------------------------------------------------------------------------------</para>
    '''   <para>Modified: 2012.07.06; ControlFreak v.3.1.2311.20955</para>
    '''   <para>08/07/13 Copied standard Lookdown template</para> 
    ''' --------------------------------------------------------------------------------------------------------------------------------------
    ''' </remarks>
    Public Sub New()
        ' Unlike StaffRoles, this type has no child lists. It holds only keys, a user ID, a name
        ' and two status strings.
        MyBase.New()
    End Sub

#End Region

    ' The physical properties


#Region " ID Property "

    Private _ID As System.Guid
    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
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

#Region " Status Property "

    ''' <summary>
    ''' Status and ClinicStaffRoleStatus are two independent strings, and neither is derived from
    ''' the other here.
    ''' </summary>
    Private _Status As String
    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal Value As String)
            _Status = Value
        End Set
    End Property

#End Region

#Region " RoleID Property "

    ''' <summary>
    ''' RoleID, StaffPersonID and ID are all Guid.Empty until set. An empty value cannot be told
    ''' apart from a missing one.
    ''' </summary>
    Private _RoleID As System.Guid
    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property RoleID() As System.Guid
        Get
            Return _RoleID
        End Get
        Set(ByVal Value As System.Guid)
            _RoleID = Value
        End Set
    End Property

#End Region

#Region " StaffPersonID Property "

    Private _StaffPersonID As System.Guid
    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property StaffPersonID() As System.Guid
        Get
            Return _StaffPersonID
        End Get
        Set(ByVal Value As System.Guid)
            _StaffPersonID = Value
        End Set
    End Property

#End Region

#Region " UserID Property "

    ''' <summary>
    ''' This is a separate copy. Nothing here keeps it in step with StaffPerson.UserID.
    ''' </summary>
    Private _UserID As String
    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property UserID() As String
        Get
            Return _UserID
        End Get
        Set(ByVal Value As String)
            _UserID = Value
        End Set
    End Property

#End Region

#Region " Name Property "

    Private _Name As String
    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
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

#Region " ClinicStaffRoleStatus Property "

    Private _ClinicStaffRoleStatus As String
    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property ClinicStaffRoleStatus() As String
        Get
            Return _ClinicStaffRoleStatus
        End Get
        Set(ByVal Value As String)
            _ClinicStaffRoleStatus = Value
        End Set
    End Property

#End Region

End Class
