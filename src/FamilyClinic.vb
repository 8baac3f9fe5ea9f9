' Serializable link between a clinic ID and a family ID over an effective period, with insert and
' modify staff IDs and dates, inheriting WICBusinessObject. Each bound of the period is held three
' ways: a DateTimeOffset, an AsSaved DateTimeOffset and a plain DateTime. The class keeps no
' relation between the three forms, so a caller that changes one has to set the others itself for
' them to agree. Every property is a simple store with no checks.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects


#Region "Entity"
<DataContract()> _
Public Class FamilyClinic
    Inherits WICBusinessObject

    Private _ID As Guid
    ''' <summary>
    ''' Cln_ID and BFam_ID are the two ends of the link. Both are plain Guids, and nothing here
    ''' checks that they refer to existing records.
    ''' </summary>
    Private _Cln_ID As Guid
    Private _BFam_ID As Guid
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    ''' <summary>
    ''' ModifyDt is a plain DateTime, so a record that was never stamped reads DateTime.MinValue
    ''' rather than no value.
    ''' </summary>
    Private _ModifyDt As DateTime
    ''' <summary>
    ''' Not nullable, so an unset effective bound reads as DateTimeOffset.MinValue.
    ''' </summary>
    Private _EffectiveDt As DateTimeOffset
    ''' <summary>
    ''' Set independently of EffectiveDt; nothing in this class copies one into the other or
    ''' compares them.
    ''' </summary>
    Private _EffectiveDtAsSaved As DateTimeOffset
    ''' <summary>
    ''' A DateTime without an offset; its Kind is whatever the caller assigned.
    ''' </summary>
    Private _EffectiveDtDate As DateTime
    ''' <summary>
    ''' Unlike the effective bound, the end bound is nullable in all three forms, so an unset end
    ''' reads as no value.
    ''' </summary>
    Private _EndDt As DateTimeOffset?
    Private _EndDtAsSaved As DateTimeOffset?
    Private _EndDtDate As DateTime?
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
    Public Overridable Property Cln_ID() As Guid
        Get
            Return _Cln_ID
        End Get
        Set(ByVal value As Guid)
            _Cln_ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property BFam_ID() As Guid
        Get
            Return _BFam_ID
        End Get
        Set(ByVal value As Guid)
            _BFam_ID = value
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
    Public Overridable Property EffectiveDt() As DateTimeOffset
        Get
            Return _EffectiveDt
        End Get
        Set(ByVal value As DateTimeOffset)
            _EffectiveDt = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property EffectiveDtAsSaved() As DateTimeOffset
        Get
            Return _EffectiveDtAsSaved
        End Get
        Set(ByVal value As DateTimeOffset)
            _EffectiveDtAsSaved = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property EffectiveDtDate() As DateTime
        Get
            Return _EffectiveDtDate
        End Get
        Set(ByVal value As DateTime)
            _EffectiveDtDate = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property EndDt() As Nullable(Of DateTimeOffset)
        Get
            Return _EndDt
        End Get
        Set(ByVal value As Nullable(Of DateTimeOffset))
            _EndDt = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property EndDtAsSaved() As Nullable(Of DateTimeOffset)
        Get
            Return _EndDtAsSaved
        End Get
        Set(ByVal value As Nullable(Of DateTimeOffset))
            _EndDtAsSaved = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property EndDtDate() As Nullable(Of DateTime)
        Get
            Return _EndDtDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            _EndDtDate = value
        End Set
    End Property
    
End Class

#End Region
