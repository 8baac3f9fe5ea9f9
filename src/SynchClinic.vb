' Represents one clinic record of a sync group as a data contract, with one property for each
' SynchClinic column. The convertor copies it to and from dataset rows. It decides whether to add
' or update the row by the isNew and isChanged flags, which come from the inherited
' WICBusinessObject and are not declared in this class.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.BusinessObjects
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.SystemAdministration.DataAccess

<DataContract()> _
Public Class SynchClinic
    Inherits WICBusinessObject

#Region " Private Members "

    ''' <summary>
    ''' ID is the key the convertor passes to FindByID to match this object to its row. It therefore
    ''' has to be set on new clinics too before they are written.
    ''' </summary>
    Private _ID As Guid
    Private _FFClinicID As Integer
    Private _FFLocalAgencyID As Short
    ''' <summary>
    ''' The three string fields may be Nothing. The convertor stores Nothing or an empty string as a
    ''' null cell and loads a null cell back as Nothing.
    ''' </summary>
    Private _NDTComputerNm As String
    Private _NDTInstanceNm As String
    Private _AuthorizationKey As String
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' The convertor replaces InsertDt with the current UTC time when a new clinic is written, and
    ''' replaces ModifyDt when a new or changed clinic is written.
    ''' </summary>
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime
    ''' <summary>
    ''' The only nullable value field: having no value maps to a null cell, and a null cell maps
    ''' back to no value.
    ''' </summary>
    Private _DisconnectedClinicIn As System.Nullable(Of Boolean)

#End Region

#Region " Constructors "

#End Region

#Region " Properties "

    <DataMember()>
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property FFClinicID() As Integer
        Get
            Return _FFClinicID
        End Get
        Set(ByVal value As Integer)
            _FFClinicID = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property FFLocalAgencyID() As Short
        Get
            Return _FFLocalAgencyID
        End Get
        Set(ByVal value As Short)
            _FFLocalAgencyID = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property NDTComputerNm() As String
        Get
            Return _NDTComputerNm
        End Get
        Set(ByVal value As String)
            _NDTComputerNm = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property NDTInstanceNm() As String
        Get
            Return _NDTInstanceNm
        End Get
        Set(ByVal value As String)
            _NDTInstanceNm = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property AuthorizationKey() As String
        Get
            Return _AuthorizationKey
        End Get
        Set(ByVal value As String)
            _AuthorizationKey = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As DateTime)
            _InsertDt = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            _ModifyStfpID = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As DateTime)
            _ModifyDt = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property DisconnectedClinicIn() As System.Nullable(Of Boolean)
        Get
            Return _DisconnectedClinicIn
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            _DisconnectedClinicIn = value
        End Set
    End Property

#End Region

#Region " Validation "

#End Region


End Class
