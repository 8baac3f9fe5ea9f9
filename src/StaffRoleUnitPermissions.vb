' Carries one set of permission flags, optionally tied to a unit and a role, as a data contract
' for DataContractSerializer; only members marked DataMember are serialized, each under its
' property name. Three flag groups, State, LA and Clinic, each have an umbrella flag plus the same
' seven action flags: New, Edit, EditToday, Delete, DeleteToday, View and Execute.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class StaffRoleUnitPermissions
    Inherits WicBusinessObject

    <DataMember()> _
    Public Overridable Property ID As Guid
    <DataMember()> _
    Public Overridable Property Unit_ID As Nullable(Of Guid)
    <DataMember()> _
    Public Overridable Property Role_ID As Nullable(Of Guid)
    <DataMember()> _
    Public Overridable Property Name As String
    <DataMember()> _
    Public Overridable Property BusinessServiceCd As String
    <DataMember()> _
    Public Overridable Property TodayIn As Boolean
    <DataMember()> _
    Public Overridable Property DisconnectedIn As Boolean
    <DataMember()> _
    Public Overridable Property TaskIn As Boolean
    <DataMember()> _
    Public Overridable Property StateIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property LAIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property ClinicIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property StateNewIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property StateEditIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property StateEditTodayIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property StateDeleteIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property StateDeleteTodayIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property StateViewIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property StateExecuteIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property LANewIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property LAEditIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property LAEditTodayIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property LADeleteIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property LADeleteTodayIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property LAViewIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property LAExecuteIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property ClinicNewIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property ClinicEditIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property ClinicEditTodayIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property ClinicDeleteIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property ClinicDeleteTodayIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property ClinicViewIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property ClinicExecuteIn As Nullable(Of Boolean)

End Class
