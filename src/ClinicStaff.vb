' Serializable record that links two Guid keys, Cln_ID and StfP_ID, under its own ID, along with
' who inserted it and when. It also owns the ClinicStaffRole items attached to it. The children
' are split into a current list and a deleted list, the same pair ClinicSearchConvertor uses to
' drive row deletion.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContractAttribute()> _
Public Class ClinicStaff
    Inherits WICBusinessObject

    ''' <summary>
    ''' Every Guid field starts as Guid.Empty until set. Nothing in this class checks that a key was
    ''' filled in.
    ''' </summary>
    Private _ID As System.Guid
    Private _Cln_ID As System.Guid
    Private _StfP_ID As System.Guid
    Private _InsertStfpID As System.Guid
    ''' <summary>
    ''' A DateTime with no offset, unlike the DateTimeOffset status dates on ClinicSearch. Its
    ''' default is DateTime.MinValue until assigned.
    ''' </summary>
    Private _InsertDt As System.DateTime

    ''' <summary>
    ''' Both lists exist from construction, so callers can add roles without creating a list first.
    ''' Assigning through a setter swaps the whole list object, so earlier references keep the old
    ''' one.
    ''' </summary>
    Private _ClinicStaffRoleList As ServiceList(Of ClinicStaffRole) = New ServiceList(Of ClinicStaffRole)()
    Private _ClinicStaffRoleDeletedList As ServiceList(Of ClinicStaffRole) = New ServiceList(Of ClinicStaffRole)()

    <DataMemberAttribute()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return Me._ID
        End Get
        Set(ByVal value As System.Guid)
            Me._ID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property Cln_ID() As System.Guid
        Get
            Return Me._Cln_ID
        End Get
        Set(ByVal value As System.Guid)
            Me._Cln_ID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property StfP_ID() As System.Guid
        Get
            Return Me._StfP_ID
        End Get
        Set(ByVal value As System.Guid)
            Me._StfP_ID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return Me._InsertStfpID
        End Get
        Set(ByVal value As System.Guid)
            Me._InsertStfpID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return Me._InsertDt
        End Get
        Set(ByVal value As System.DateTime)
            Me._InsertDt = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property ClinicStaffRoleList() As ServiceList(Of ClinicStaffRole)
        Get
            Return Me._ClinicStaffRoleList
        End Get
        Set(ByVal value As ServiceList(Of ClinicStaffRole))
            Me._ClinicStaffRoleList = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property ClinicStaffRoleDeletedList() As ServiceList(Of ClinicStaffRole)
        Get
            Return Me._ClinicStaffRoleDeletedList
        End Get
        Set(ByVal value As ServiceList(Of ClinicStaffRole))
            Me._ClinicStaffRoleDeletedList = value
        End Set
    End Property

End Class
