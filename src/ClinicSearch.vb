' Holds one clinic search result as a serializable object. The convertor copies each dataset row's
' ID, FFClinicID, FFLocalAgencyID, Name and status dates into a new instance, and copies them back
' again. Only the properties marked DataMember travel in a data contract, and each travels under
' its property name. The setters store values without checks, so any value is accepted, including
' Nothing for Name.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContractAttribute()> _
Public Class ClinicSearch
    Inherits WICBusinessObject

    ''' <summary>
    ''' Guid.Empty until assigned. The convertor uses this value as the key when it looks rows up
    ''' with FindByID, so an unset ID matches only a row whose key is also Guid.Empty.
    ''' </summary>
    Private _ID As System.Guid
    Private _FFClinicID As Integer
    ''' <summary>
    ''' A Short holds only -32768 through 32767. The convertor copies the dataset column straight
    ''' into it, with no range handling of its own.
    ''' </summary>
    Private _FFLocalAgencyID As Short
    Private _Name As String
    ''' <summary>
    ''' DateTimeOffset keeps the offset together with the moment, unlike the DateTime fields below,
    ''' which carry no offset.
    ''' </summary>
    Private _StatusEffectiveDt As System.DateTimeOffset
    Private _StatusEffectiveDtAsSaved As System.DateTimeOffset
    Private _StatusEffectiveDtDate As System.DateTime
    ''' <summary>
    ''' No value here stands for a database null. The convertor sets this to Nothing when the row's
    ''' column is null, and writes a null back when HasValue is False.
    ''' </summary>
    Private _StatusEndDt As Nullable(Of System.DateTimeOffset)
    Private _StatusEndDtAsSaved As Nullable(Of System.DateTimeOffset)
    Private _StatusEndDtDate As Nullable(Of System.DateTime)

    ''' <summary>
    ''' Overridable members let a derived type intercept reads and writes, including the ones the
    ''' serializer makes through these accessors.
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
    Public Overridable Property FFClinicID() As Integer
        Get
            Return Me._FFClinicID
        End Get
        Set(ByVal value As Integer)
            Me._FFClinicID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property FFLocalAgencyID() As Short
        Get
            Return Me._FFLocalAgencyID
        End Get
        Set(ByVal value As Short)
            Me._FFLocalAgencyID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(ByVal value As String)
            Me._Name = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property StatusEffectiveDt() As System.DateTimeOffset
        Get
            Return Me._StatusEffectiveDt
        End Get
        Set(ByVal value As System.DateTimeOffset)
            Me._StatusEffectiveDt = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property StatusEffectiveDtAsSaved() As System.DateTimeOffset
        Get
            Return Me._StatusEffectiveDtAsSaved
        End Get
        Set(ByVal value As System.DateTimeOffset)
            Me._StatusEffectiveDtAsSaved = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property StatusEffectiveDtDate() As System.DateTime
        Get
            Return Me._StatusEffectiveDtDate
        End Get
        Set(ByVal value As System.DateTime)
            Me._StatusEffectiveDtDate = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property StatusEndDt() As Nullable(Of System.DateTimeOffset)
        Get
            Return Me._StatusEndDt
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            Me._StatusEndDt = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property StatusEndDtAsSaved() As Nullable(Of System.DateTimeOffset)
        Get
            Return Me._StatusEndDtAsSaved
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            Me._StatusEndDtAsSaved = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property StatusEndDtDate() As Nullable(Of System.DateTime)
        Get
            Return Me._StatusEndDtDate
        End Get
        Set(ByVal value As Nullable(Of System.DateTime))
            Me._StatusEndDtDate = value
        End Set
    End Property

End Class
