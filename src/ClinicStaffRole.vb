' Serializable record for a role entry held in a ClinicStaff's ClinicStaffRoleList. It is keyed by
' its own Guid and carries the Guid keys ClnStfp_ID and Role_ID, a free-text Status, and insert
' and modify audit stamps. Every property simply stores and returns its field, and all eight are
' DataMembers that travel under their property names.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContractAttribute()> _
Public Class ClinicStaffRole
    Inherits WICBusinessObject

    Private _ID As System.Guid
    Private _ClnStfp_ID As System.Guid
    Private _Role_ID As System.Guid
    ''' <summary>
    ''' Status is a plain string with no check in the setter, so any text or Nothing is accepted.
    ''' </summary>
    Private _Status As String
    Private _InsertStfpID As System.Guid
    Private _InsertDt As System.DateTime
    ''' <summary>
    ''' The modify stamps are kept apart from the insert stamps. Both default to Guid.Empty and
    ''' DateTime.MinValue until assigned, so an unmodified entry cannot be told apart from one
    ''' modified at those values.
    ''' </summary>
    Private _ModifyStfpID As System.Guid
    Private _ModifyDt As System.DateTime

    ''' <summary>
    ''' Overridable, so a derived type can add behavior around the stored values, including reads
    ''' and writes made during serialization.
    ''' </summary>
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
    Public Overridable Property ClnStfp_ID() As System.Guid
        Get
            Return Me._ClnStfp_ID
        End Get
        Set(ByVal value As System.Guid)
            Me._ClnStfp_ID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property Role_ID() As System.Guid
        Get
            Return Me._Role_ID
        End Get
        Set(ByVal value As System.Guid)
            Me._Role_ID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property Status() As String
        Get
            Return Me._Status
        End Get
        Set(ByVal value As String)
            Me._Status = value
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
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return Me._ModifyStfpID
        End Get
        Set(ByVal value As System.Guid)
            Me._ModifyStfpID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property ModifyDt() As System.DateTime
        Get
            Return Me._ModifyDt
        End Get
        Set(ByVal value As System.DateTime)
            Me._ModifyDt = value
        End Set
    End Property

End Class
