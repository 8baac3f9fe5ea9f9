' Carries a flat summary of one clinic, together with its local agency's name, as a serializable
' data contract. Each property is a plain get and set over a private field with no validation or
' change tracking, so values pass through exactly as assigned. Each status date comes in three
' forms that are set independently: an offset value, an AsSaved offset value and a plain Date.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.SystemAdministration.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects


''' <summary>
''' Among the members declared here, only properties marked DataMember are serialized. A new
''' property added without the attribute stays out of the contract.
''' </summary>
<DataContract()> _
Public Class ClinicList
    Inherits WICBusinessObject

    Private _ID As System.Guid
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As System.Guid)
            _ID = value
        End Set
    End Property
    Private _LA_ID As System.Guid
    <DataMember()> _
    Public Overridable Property LA_ID() As System.Guid
        Get
            Return _LA_ID
        End Get
        Set(ByVal value As System.Guid)
            _LA_ID = value
        End Set
    End Property
    Private _FFClinicID As Integer
    <DataMember()> _
    Public Overridable Property FFClinicID() As Integer
        Get
            Return _FFClinicID
        End Get
        Set(ByVal value As Integer)
            _FFClinicID = value
        End Set
    End Property
    ''' <summary>
    ''' The field is declared as Int16 and the property as Short, which are the same type, so no
    ''' conversion takes place.
    ''' </summary>
    Private _FFLocalAgencyID As Int16
    <DataMember()> _
    Public Overridable Property FFLocalAgencyID() As Short
        Get
            Return _FFLocalAgencyID
        End Get
        Set(ByVal value As Short)
            _FFLocalAgencyID = value
        End Set
    End Property
    Private _Name As String
    <DataMember()> _
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    ''' <summary>
    ''' ClinicConvertor never builds this type, so this name and the other fields here are filled
    ''' elsewhere.
    ''' </summary>
    Private _LocalAgencyName As String
    <DataMember()> _
    Public Overridable Property LocalAgencyName() As String
        Get
            Return _LocalAgencyName
        End Get
        Set(ByVal value As String)
            _LocalAgencyName = value
        End Set
    End Property
    ''' <summary>
    ''' Nullable, so a clinic with no stored value stays distinct from False. ClinicConvertor maps a
    ''' null cell to Nothing in the same way for Clinic.
    ''' </summary>
    Private _DisconnectedClinicIn As Boolean?
    <DataMember()> _
    Public Overridable Property DisconnectedClinicIn() As Boolean?
        Get
            Return _DisconnectedClinicIn
        End Get
        Set(ByVal value As Boolean?)
            _DisconnectedClinicIn = value
        End Set
    End Property
    Private _NDTComputerNm As String
    <DataMember()> _
    Public Overridable Property NDTComputerNm() As String
        Get
            Return _NDTComputerNm
        End Get
        Set(ByVal value As String)
            _NDTComputerNm = value
        End Set
    End Property
    Private _NDTInstanceNm As String
    <DataMember()> _
    Public Overridable Property NDTInstanceNm() As String
        Get
            Return _NDTInstanceNm
        End Get
        Set(ByVal value As String)
            _NDTInstanceNm = value
        End Set
    End Property
    Private _InventoryPointIn As Boolean?
    <DataMember()> _
    Public Overridable Property InventoryPointIn() As Boolean?
        Get
            Return _InventoryPointIn
        End Get
        Set(ByVal value As Boolean?)
            _InventoryPointIn = value
        End Set
    End Property
    Private _ScalesUsedCd As String
    <DataMember()> _
    Public Overridable Property ScalesUsedCd() As String
        Get
            Return _ScalesUsedCd
        End Get
        Set(ByVal value As String)
            _ScalesUsedCd = value
        End Set
    End Property
    Private _AltitudeCd As String
    <DataMember()> _
    Public Overridable Property AltitudeCd() As String
        Get
            Return _AltitudeCd
        End Get
        Set(ByVal value As String)
            _AltitudeCd = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing means no value is held, while 0 is a real value that is serialized as such.
    ''' </summary>
    Private _FiIssuedNr As Integer?
    <DataMember()> _
    Public Overridable Property FiIssuedNr() As Integer?
        Get
            Return _FiIssuedNr
        End Get
        Set(ByVal value As Integer?)
            _FiIssuedNr = value
        End Set
    End Property
    ''' <summary>
    ''' A plain Boolean reads as False when never set, so an unset value cannot be told apart from
    ''' false.
    ''' </summary>
    Private _SeparateSnapshotIn As Boolean
    <DataMember()> _
    Public Overridable Property SeparateSnapshotIn() As Boolean
        Get
            Return _SeparateSnapshotIn
        End Get
        Set(ByVal value As Boolean)
            _SeparateSnapshotIn = value
        End Set
    End Property
    Private _AutoDialerIn As Boolean
    <DataMember()> _
    Public Overridable Property AutoDialerIn() As Boolean
        Get
            Return _AutoDialerIn
        End Get
        Set(ByVal value As Boolean)
            _AutoDialerIn = value
        End Set
    End Property
    Private _AllowLogonIn As Boolean
    <DataMember()> _
    Public Overridable Property AllowLogonIn() As Boolean
        Get
            Return _AllowLogonIn
        End Get
        Set(ByVal value As Boolean)
            _AllowLogonIn = value
        End Set
    End Property
    Private _ScheduleIntervalNr As Short?
    <DataMember()> _
    Public Overridable Property ScheduleIntervalNr() As Short?
        Get
            Return _ScheduleIntervalNr
        End Get
        Set(ByVal value As Short?)
            _ScheduleIntervalNr = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the status start as a DateTimeOffset, keeping its UTC offset. StatusEffectiveDtDate
    ''' below is a separate Date that is not derived from this one, so callers must keep the two in
    ''' step.
    ''' </summary>
    Private _StatusEffectiveDt As DateTimeOffset
    <DataMember()> _
    Public Overridable Property StatusEffectiveDt() As DateTimeOffset
        Get
            Return _StatusEffectiveDt
        End Get
        Set(ByVal value As DateTimeOffset)
            _StatusEffectiveDt = value
        End Set
    End Property
    ''' <summary>
    ''' This type only stores the value; nothing here compares it with StatusEffectiveDt or copies
    ''' one into the other.
    ''' </summary>
    Private _StatusEffectiveDtAsSaved As DateTimeOffset
    <DataMember()> _
    Public Overridable Property StatusEffectiveDtAsSaved() As DateTimeOffset
        Get
            Return _StatusEffectiveDtAsSaved
        End Get
        Set(ByVal value As DateTimeOffset)
            _StatusEffectiveDtAsSaved = value
        End Set
    End Property
    Private _StatusEffectiveDtDate As Date
    <DataMember()> _
    Public Overridable Property StatusEffectiveDtDate() As Date
        Get
            Return _StatusEffectiveDtDate
        End Get
        Set(ByVal value As Date)
            _StatusEffectiveDtDate = value
        End Set
    End Property
    ''' <summary>
    ''' A nullable end date, where Nothing means no end is recorded. Its AsSaved and Date companions
    ''' below are independent nullable copies that can disagree with it unless callers set them
    ''' together.
    ''' </summary>
    Private _StatusEndDt As DateTimeOffset?
    <DataMember()> _
    Public Overridable Property StatusEndDt() As DateTimeOffset?
        Get
            Return _StatusEndDt
        End Get
        Set(ByVal value As DateTimeOffset?)
            _StatusEndDt = value
        End Set
    End Property
    Private _StatusEndDtAsSaved As DateTimeOffset?
    <DataMember()> _
    Public Overridable Property StatusEndDtAsSaved() As DateTimeOffset?
        Get
            Return _StatusEndDtAsSaved
        End Get
        Set(ByVal value As DateTimeOffset?)
            _StatusEndDtAsSaved = value
        End Set
    End Property
    ''' <summary>
    ''' A Date? drops the offset held by StatusEndDt, and no conversion between the two happens in
    ''' this type.
    ''' </summary>
    Private _StatusEndDtDate As Date?
    <DataMember()> _
    Public Overridable Property StatusEndDtDate() As Date?
        Get
            Return _StatusEndDtDate
        End Get
        Set(ByVal value As Date?)
            _StatusEndDtDate = value
        End Set
    End Property

End Class
