' Holds one clinic's record as a WCF data contract, adding no logic beyond what WICBusinessObject
' supplies. Each public property is an auto-implemented value marked DataMember, so it is
' serialized under its own property name. Two ServiceList(Of FamilyClinic) collections travel with
' the clinic alongside its scalar fields.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects


''' <summary>
''' With no Name or Namespace given, the contract name is the class name and each member's wire name
''' is its property name, so renaming either changes the contract seen by clients; members are
''' serialized base-type first, then alphabetically.
''' </summary>
<DataContract()> _
Public Class Clinic
    Inherits WICBusinessObject

#Region "Methods"

#Region "Properties"

    ''' <summary>
    ''' Overridable on every property lets a derived type replace any getter or setter; unset Guid,
    ''' Date and Boolean properties hold Guid.Empty, Date.MinValue and False rather than Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ID() As Guid
    <DataMember()> _
    Public Overridable Property LA_ID() As Guid
    <DataMember()> _
    Public Overridable Property FFClinicID() As Integer
    <DataMember()> _
    Public Overridable Property FFLocalAgencyID() As Short
    <DataMember()> _
    Public Overridable Property Name() As String
    <DataMember()> _
    Public Overridable Property EmailAddress() As String
    <DataMember()> _
    Public Overridable Property FaxAreaCode() As String
    <DataMember()> _
    Public Overridable Property FaxPhoneNumber() As String
    <DataMember()> _
    Public Overridable Property AttentionNm() As String
    ''' <summary>
    ''' Nullable(Of Boolean) has three states (True, False, or Nothing for no value), unlike the
    ''' plain Boolean flags such as AutoDialerIn, which cannot record "unknown".
    ''' </summary>
    <DataMember()> _
    Public Overridable Property DisconnectedClinicIn() As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property InventoryPointIn() As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property AutoDialerIn() As Boolean
    <DataMember()> _
    Public Overridable Property ADMissedApptIn() As Boolean
    <DataMember()> _
    Public Overridable Property ADFutureApptIn() As Boolean
    <DataMember()> _
    Public Overridable Property ADDaysNr() As Nullable(Of Byte)
    <DataMember()> _
    Public Overridable Property ScalesUsedCd() As String
    <DataMember()> _
    Public Overridable Property AltitudeCd() As String
    <DataMember()> _
    Public Overridable Property PhysicalStreetAddrLine1() As String
    <DataMember()> _
    Public Overridable Property PhysicalStreetAddrLine2() As String
    <DataMember()> _
    Public Overridable Property PhysicalSuite() As String
    <DataMember()> _
    Public Overridable Property PhysicalCity() As String
    <DataMember()> _
    Public Overridable Property PhysicalState() As String
    <DataMember()> _
    Public Overridable Property PhysicalZipCode() As String
    <DataMember()> _
    Public Overridable Property PhysicalZipPlus4() As String
    <DataMember()> _
    Public Overridable Property PhysicalCountyNm() As String
    <DataMember()> _
    Public Overridable Property NDTComputerNm() As String
    <DataMember()> _
    Public Overridable Property NDTInstanceNm() As String
    <DataMember()> _
    Public Overridable Property AllowLogonIn() As Boolean
    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
    <DataMember()> _
    Public Overridable Property InsertDt() As Date
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
    <DataMember()> _
    Public Overridable Property ModifyDt() As Date
    <DataMember()> _
    Public Overridable Property ScheduleIntervalNr() As Nullable(Of Short)
    <DataMember()> _
    Public Overridable Property FiIssuedNr() As Nullable(Of Integer)
    <DataMember()> _
    Public Overridable Property SeparateSnapshotIn() As Boolean

    <DataMember()> _
    Public Overridable Property AuthorizationKey() As String

    <DataMember()> _
    Public Overridable Property PhoneAreaCode() As String
    <DataMember()> _
    Public Overridable Property PhoneNr() As String
    <DataMember()> _
    Public Overridable Property PhoneExt() As String
    ''' <summary>
    ''' DateTimeOffset keeps the UTC offset with the time, unlike the plain Date values InsertDt and
    ''' ModifyDt.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property StatusEffectiveDt() As DateTimeOffset
    <DataMember()> _
    Public Overridable Property StatusEndDt() As Nullable(Of DateTimeOffset)
    <DataMember()> _
    Public Overridable Property NDTLastSyncDate() As Nullable(Of DateTimeOffset)
    <DataMember()> _
    Public Overridable Property EBTStartDt() As Nullable(Of DateTimeOffset)

    ''' <summary>
    ''' The initializer runs only on construction with New, giving an empty list;
    ''' DataContractSerializer skips constructors and initializers, so a payload lacking this member
    ''' leaves it Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FamilyClinicList() As New ServiceList(Of FamilyClinic)()

    ''' <summary>
    ''' The same construction-only initialization applies, so code reading a deserialized instance
    ''' should not assume this list exists.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FamilyClinicDeletedList() As New ServiceList(Of FamilyClinic)()

#End Region

#End Region

End Class
