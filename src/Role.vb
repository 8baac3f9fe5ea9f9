' Data contract for a role, holding audit fields and two child collections, UnitPermission and
' StaffRole. Each collection is paired with a deleted list, the same way
' PeerGroupReadOnlyDatasetEntity pairs its lists.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class Role
    Inherits WICBusinessObject

#Region ""

    <DataMember()> _
    Public Overridable Property ID As Guid


    <DataMember()> _
    Public Overridable Property Name As String

    <DataMember()> _
    Public Overridable Property Status As String

    <DataMember()> _
    Public Overridable Property InsertStfpID As Guid

    ''' <summary>
    ''' Date is the Visual Basic keyword for DateTime, so these fields share the type used by the
    ''' DateTime fields elsewhere.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property InsertDt As Date

    <DataMember()> _
    Public Overridable Property ModifyStfpID As Guid

    <DataMember()> _
    Public Overridable Property ModifyDt As Date

#End Region

#Region " class properties "

    ''' <summary>
    ''' Each New ServiceList initializer runs only at construction, so after deserialization a list
    ''' missing from the data is Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property UnitPermissionList As New ServiceList(Of UnitPermission)

    <DataMember()> _
    Public Overridable Property UnitPermissionDeletedList As New ServiceList(Of UnitPermission)

    <DataMember()> _
    Public Overridable Property StaffRoleList As New ServiceList(Of StaffRole)

    <DataMember()> _
    Public Overridable Property StaffRoleDeletedList As New ServiceList(Of StaffRole)

#End Region


End Class
