' A serializable child record held in BFPC's detail lists. It carries its own id, a guid named
' BFPeerCounselor_ID, effective and deactivation dates each stored in three nullable forms, and
' audit stamps. Every property only stores and returns its field, so no ordering of dates or
' consistency between forms is enforced.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization


<DataContract()> _
Public Class BFPCDetail
    Inherits WICBusinessObject 
    
#Region " Member Variables "
    Private _ID As Guid 
    Private _BFPeerCounselor_ID As Guid 
    ''' <summary>
    ''' All three effective-date fields are nullable, so an unset date reads as Nothing. This
    ''' differs from BFPC's RecordedDt, which reads as DateTimeOffset.MinValue when unset. Check
    ''' HasValue before reading Value, because Value throws InvalidOperationException when the date
    ''' is Nothing.
    ''' </summary>
    Private _EffectiveDt As DateTimeOffset?
    ''' <summary>
    ''' Set independently of EffectiveDt; changing one leaves the other as it was.
    ''' </summary>
    Private _EffectiveDtAsSaved As DateTimeOffset?
    Private _EffectiveDtDate As DateTime?
    ''' <summary>
    ''' Nothing here requires the deactivation date to fall after EffectiveDt, or to be set at all.
    ''' </summary>
    Private _DeactivationDt As DateTimeOffset?
    Private _DeactivationDtAsSaved As DateTimeOffset?
    ''' <summary>
    ''' A DateTime without an offset, so it can differ in meaning from the DateTimeOffset forms when
    ''' they carry a non-local offset.
    ''' </summary>
    Private _DeactivationDtDate As DateTime?
    ''' <summary>
    ''' The audit stamps are non-nullable, unlike the dates above, so they always hold a value even
    ''' when never set.
    ''' </summary>
    Private _InsertStfpID As Guid 
    Private _InsertDt As Date 
    Private _ModifyStfpID As Guid 
    Private _ModifyDt As Date 
#End Region

#Region " Properties "

	<DataMember()> _
    Public Overridable Property ID() As Guid 
        Get
            Return _ID
        End Get
        Set(ByVal Value As Guid)
            _ID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFPeerCounselor_ID() As Guid 
        Get
            Return _BFPeerCounselor_ID
        End Get
        Set(ByVal Value As Guid)
            _BFPeerCounselor_ID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EffectiveDt() As DateTimeOffset?
        Get
            Return _EffectiveDt
        End Get
        Set(ByVal Value As DateTimeOffset?)
            _EffectiveDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EffectiveDtAsSaved() As DateTimeOffset?
        Get
            Return _EffectiveDtAsSaved
        End Get
        Set(ByVal Value As DateTimeOffset?)
            _EffectiveDtAsSaved = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EffectiveDtDate() As DateTime?
        Get
            Return _EffectiveDtDate
        End Get
        Set(ByVal Value As DateTime?)
            _EffectiveDtDate = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DeactivationDt() As DateTimeOffset?
        Get
            Return _DeactivationDt
        End Get
        Set(ByVal Value As DateTimeOffset?)
            _DeactivationDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DeactivationDtAsSaved() As DateTimeOffset?
        Get
            Return _DeactivationDtAsSaved
        End Get
        Set(ByVal Value As DateTimeOffset?)
            _DeactivationDtAsSaved = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DeactivationDtDate() As DateTime?
        Get
            Return _DeactivationDtDate
        End Get
        Set(ByVal Value As DateTime?)
            _DeactivationDtDate = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid 
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As Guid)
            _InsertStfpID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As Date 
        Get
            Return _InsertDt
        End Get
        Set(ByVal Value As Date)
            _InsertDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid 
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal Value As Guid)
            _ModifyStfpID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyDt() As Date 
        Get
            Return _ModifyDt
        End Get
        Set(ByVal Value As Date)
            _ModifyDt = Value
        End Set
    End Property

#End Region

End Class
