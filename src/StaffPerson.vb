' Holds one StaffPerson record as a data contract: identity and name strings, codes, password and
' logon values, audit stamps, and three pairs of child lists. Every member is a backing field
' behind a plain property, so no setter validates, derives or syncs anything, and a value stays
' exactly as last assigned or deserialized. Several values come in trios of a DateTimeOffset, an
' AsSaved DateTimeOffset and a DateTime, and non-nullable Modify fields sit beside nullable Update
' ones; keeping each group consistent is left to the code that fills the object.
Imports System.Runtime.Serialization

''' <Changes>
''' 08/06/13    Copied default Lookdown template for delayed execution of SQL and
'''             added a few custom properties
''' </Changes>
<DataContract()> _
Public Class StaffPerson
    Inherits Services.Base.BusinessObjects.WICBusinessObject

#Region "Constructors"
    ''' <summary>
    ''' default constructor
    ''' </summary>
    ''' <remarks>Modified: 2012.07.06; ControlFreak v.3.1.2311.20955</remarks>
    Public Sub New()
       ' Base construction runs first; the six child-list field initializers run right after it,
       ' so each list exists before any caller code touches the object.
       MyBase.New()
    End Sub
#End Region

    ' The physical properties

#Region " ID Property "
    ''' <Modified>Modified 11/19/2015</Modified>
    Private _ID As System.Guid
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            ' An ID never assigned reads as Guid.Empty; nothing here generates one, so a new
            ' instance keeps Guid.Empty until a caller or the deserializer sets it.
            Return _ID
        End Get
        Set(ByVal Value As System.Guid)
            _ID = Value
        End Set
    End Property

#End Region

#Region " UserID Property "

    ''' <summary>
    ''' Stored verbatim with no trimming or case change, so two values differing only in case or
    ''' spaces stay distinct within this object.
    ''' </summary>
    Private _UserID As String
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property UserID() As String
        Get
            Return _UserID
        End Get
        Set(ByVal Value As String)
            _UserID = Value
        End Set
    End Property

#End Region

#Region " FirstName Property "

    ''' <summary>
    ''' Name parts are stored separately and never combined here; building a display name from
    ''' FirstName, MiddleInitial, LastName and LastNameSuffix, any of which may be Nothing, is left
    ''' to callers.
    ''' </summary>
    Private _FirstName As String
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal Value As String)
            _FirstName = Value
        End Set
    End Property

#End Region

#Region " MiddleInitial Property "

    ''' <summary>
    ''' Declared as String, not Char, so nothing limits it to one character; a value such as "AB" is
    ''' stored whole.
    ''' </summary>
    Private _MiddleInitial As String
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property MiddleInitial() As String
        Get
            Return _MiddleInitial
        End Get
        Set(ByVal Value As String)
            _MiddleInitial = Value
        End Set
    End Property

#End Region

#Region " LastName Property "

    Private _LastName As String
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property LastName() As String
        Get
            Return _LastName
        End Get
        Set(ByVal Value As String)
            _LastName = Value
        End Set
    End Property

#End Region

#Region " LastNameSuffix Property "

    Private _LastNameSuffix As String
    ''' <Modified>Modified 11/19/2015</Modified>
    <DataMember()> _
    Public Overridable Property LastNameSuffix() As String
        Get
            Return _LastNameSuffix
        End Get
        Set(ByVal Value As String)
            _LastNameSuffix = Value
        End Set
    End Property

#End Region

#Region " EmailAddress Property "

    ''' <summary>
    ''' No format check is made; any string, Nothing or empty included, is kept and serialized as
    ''' is.
    ''' </summary>
    Private _EmailAddress As String
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property EmailAddress() As String
        Get
            Return _EmailAddress
        End Get
        Set(ByVal Value As String)
            _EmailAddress = Value
        End Set
    End Property

#End Region

#Region " JobTitleCd Property "

    ''' <summary>
    ''' Holds a code string as given; nothing here checks it against a set of allowed codes, and the
    ''' same is true of StaffTypeCd.
    ''' </summary>
    Private _JobTitleCd As String
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property JobTitleCd() As String
        Get
            Return _JobTitleCd
        End Get
        Set(ByVal Value As String)
            _JobTitleCd = Value
        End Set
    End Property

#End Region

#Region " StaffTypeCd Property "

    Private _StaffTypeCd As String
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property StaffTypeCd() As String
        Get
            Return _StaffTypeCd
        End Get
        Set(ByVal Value As String)
            _StaffTypeCd = Value
        End Set
    End Property

#End Region

#Region " EncrAppPassword Property "

    ''' <summary>
    ''' Stored and returned unchanged; no encryption or decryption happens in this class, so
    ''' whatever string the caller supplies is what the serializer writes out.
    ''' </summary>
    Private _EncrAppPassword As String
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property EncrAppPassword() As String
        Get
            Return _EncrAppPassword
        End Get
        Set(ByVal Value As String)
            _EncrAppPassword = Value
        End Set
    End Property

#End Region

#Region " PWExpirationDt Property "

    ''' <summary>
    ''' A non-nullable DateTimeOffset, so an unset value reads as DateTimeOffset.MinValue rather
    ''' than Nothing; code testing for no expiry must compare against that minimum.
    ''' </summary>
    Private _PWExpirationDt As System.DateTimeOffset
    ''' <Modified>Modified 11/19/2015</Modified>
    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property PWExpirationDt() As System.DateTimeOffset
        Get
            Return _PWExpirationDt
        End Get
        Set(ByVal Value As System.DateTimeOffset)
            _PWExpirationDt = Value
        End Set
    End Property

#End Region

#Region " PWExpirationDtAsSaved Property "

    ''' <summary>
    ''' Independent of PWExpirationDt: setting either leaves the other as it was, so the two differ
    ''' only when callers set them to different values.
    ''' </summary>
    Private _PWExpirationDtAsSaved As System.DateTimeOffset
    ''' <Modified>Modified 11/19/2015</Modified>
    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property PWExpirationDtAsSaved() As System.DateTimeOffset
        Get
            Return _PWExpirationDtAsSaved
        End Get
        Set(ByVal Value As System.DateTimeOffset)
            _PWExpirationDtAsSaved = Value
        End Set
    End Property

#End Region

#Region " PWExpirationDtDate Property "

    ''' <summary>
    ''' A DateTime kept beside the two DateTimeOffset values with no conversion between them; giving
    ''' PWExpirationDt a value at offset +02:00 leaves this field holding its own last value.
    ''' </summary>
    Private _PWExpirationDtDate As System.DateTime
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property PWExpirationDtDate() As System.DateTime
        Get
            Return _PWExpirationDtDate
        End Get
        Set(ByVal Value As System.DateTime)
            _PWExpirationDtDate = Value
        End Set
    End Property

#End Region

#Region " PWLockedIn Property "

    ''' <summary>
    ''' Plain Boolean defaulting to False, so an instance never filled in reads as False here.
    ''' </summary>
    Private _PWLockedIn As Boolean
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property PWLockedIn() As Boolean
        Get
            Return _PWLockedIn
        End Get
        Set(ByVal Value As Boolean)
            _PWLockedIn = Value
        End Set
    End Property

#End Region

#Region " LastLogonDt Property "

    ''' <summary>
    ''' Follows the same three-field pattern as the password expiry values, a DateTimeOffset, an
    ''' AsSaved twin and a DateTime, none of them updated by the others.
    ''' </summary>
    Private _LastLogonDt As System.DateTimeOffset
    ''' <remarks>Modified: 2012.11.06; ControlFreak v.3.1.3033.28870</remarks>
    <DataMember()> _
    Public Overridable Property LastLogonDt() As System.DateTimeOffset
        Get
            Return _LastLogonDt
        End Get
        Set(ByVal Value As System.DateTimeOffset)
            _LastLogonDt = Value
        End Set
    End Property

#End Region

#Region " LastLogonDtAsSaved Property "

    Private _LastLogonDtAsSaved As System.DateTimeOffset
    ''' <remarks>Modified: 2012.11.06; ControlFreak v.3.1.3033.28870</remarks>
    <DataMember()> _
    Public Overridable Property LastLogonDtAsSaved() As System.DateTimeOffset
        Get
            Return _LastLogonDtAsSaved
        End Get
        Set(ByVal Value As System.DateTimeOffset)
            _LastLogonDtAsSaved = Value
        End Set
    End Property

#End Region

#Region " LastLogonDtDate Property "

    Private _LastLogonDtDate As System.DateTime
    ''' <remarks>Modified: 2012.11.06; ControlFreak v.3.1.3033.28870</remarks>
    <DataMember()> _
    Public Overridable Property LastLogonDtDate() As System.DateTime
        Get
            Return _LastLogonDtDate
        End Get
        Set(ByVal Value As System.DateTime)
            _LastLogonDtDate = Value
        End Set
    End Property

#End Region

#Region " LogonAttemptsNr Property "

    ''' <summary>
    ''' A Short, so counts run from -32768 to 32767; with VB's default overflow checking, adding 1
    ''' to 32767 raises OverflowException instead of wrapping, and nothing here keeps the value at
    ''' or above 0.
    ''' </summary>
    Private _LogonAttemptsNr As Short
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property LogonAttemptsNr() As Short
        Get
            Return _LogonAttemptsNr
        End Get
        Set(ByVal Value As Short)
            _LogonAttemptsNr = Value
        End Set
    End Property

#End Region

#Region " PrevPassword1 Property "

    ''' <summary>
    ''' The three PrevPassword fields are separate strings with no shifting logic here; any moving
    ''' of values from one to the next is done by the caller, and each is serialized like any other
    ''' member.
    ''' </summary>
    Private _PrevPassword1 As String
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property PrevPassword1() As String
        Get
            Return _PrevPassword1
        End Get
        Set(ByVal Value As String)
            _PrevPassword1 = Value
        End Set
    End Property

#End Region

#Region " PrevPassword2 Property "

    Private _PrevPassword2 As String
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property PrevPassword2() As String
        Get
            Return _PrevPassword2
        End Get
        Set(ByVal Value As String)
            _PrevPassword2 = Value
        End Set
    End Property

#End Region

#Region " PrevPassword3 Property "

    Private _PrevPassword3 As String
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property PrevPassword3() As String
        Get
            Return _PrevPassword3
        End Get
        Set(ByVal Value As String)
            _PrevPassword3 = Value
        End Set
    End Property

#End Region

#Region " PWResetIn Property "

    ''' <summary>
    ''' Nullable Boolean with three states; in a VB If test Nothing behaves as False, so If
    ''' person.PWResetIn Then skips the branch both for False and for an unset value, while
    ''' PWResetIn.HasValue tells them apart.
    ''' </summary>
    Private _PWResetIn As System.Nullable(Of Boolean)
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property PWResetIn() As System.Nullable(Of Boolean)
        Get
            Return _PWResetIn
        End Get
        Set(ByVal Value As System.Nullable(Of Boolean))
            _PWResetIn = Value
        End Set
    End Property

#End Region

#Region " LastPWChgDt Property "

    ''' <summary>
    ''' Unlike PWExpirationDt this one is Nullable, so an unset value reads as Nothing with HasValue
    ''' False instead of a minimum date; the AsSaved and Date fields that follow are nullable the
    ''' same way and are never set from this one.
    ''' </summary>
    Private _LastPWChgDt As System.Nullable(Of System.DateTimeOffset)
    ''' <remarks>Modified: 2012.11.06; ControlFreak v.3.1.3033.28870</remarks>
    <DataMember()> _
    Public Overridable Property LastPWChgDt() As System.Nullable(Of System.DateTimeOffset)
        Get
            Return _LastPWChgDt
        End Get
        Set(ByVal Value As System.Nullable(Of System.DateTimeOffset))
            _LastPWChgDt = Value
        End Set
    End Property

#End Region

#Region " LastPWChgDtAsSaved Property "

    ''' <summary>
    ''' Holds its own value even when LastPWChgDt is Nothing; LastPWChgDt may be Nothing while this
    ''' still carries an earlier value, since neither setter touches the other.
    ''' </summary>
    Private _LastPWChgDtAsSaved As System.Nullable(Of System.DateTimeOffset)
    ''' <remarks>Modified: 2012.11.06; ControlFreak v.3.1.3033.28870</remarks>
    <DataMember()> _
    Public Overridable Property LastPWChgDtAsSaved() As System.Nullable(Of System.DateTimeOffset)
        Get
            Return _LastPWChgDtAsSaved
        End Get
        Set(ByVal Value As System.Nullable(Of System.DateTimeOffset))
            _LastPWChgDtAsSaved = Value
        End Set
    End Property

#End Region

#Region " LastPWChgDtDate Property "

    ''' <summary>
    ''' A nullable DateTime rather than DateTimeOffset, so no offset is kept, only the DateTime
    ''' Kind, and nothing converts it from LastPWChgDt.
    ''' </summary>
    Private _LastPWChgDtDate As System.Nullable(Of System.DateTime)
    ''' <remarks>Modified: 2012.11.06; ControlFreak v.3.1.3033.28870</remarks>
    <DataMember()> _
    Public Overridable Property LastPWChgDtDate() As System.Nullable(Of System.DateTime)
        Get
            Return _LastPWChgDtDate
        End Get
        Set(ByVal Value As System.Nullable(Of System.DateTime))
            _LastPWChgDtDate = Value
        End Set
    End Property

#End Region

#Region " Status Property "

    ''' <summary>
    ''' Free string; no set of allowed values is enforced here.
    ''' </summary>
    Private _Status As String
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal Value As String)
            _Status = Value
        End Set
    End Property

#End Region

#Region " InsertStfpID Property "

    ''' <summary>
    ''' Guid, so an instance not yet stamped shows Guid.Empty here; the matching InsertDt reads as
    ''' DateTime.MinValue until set.
    ''' </summary>
    Private _InsertStfpID As System.Guid
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As System.Guid)
            _InsertStfpID = Value
        End Set
    End Property

#End Region

#Region " InsertDt Property "

    ''' <summary>
    ''' Plain DateTime, not DateTimeOffset, so unlike the Update stamps it keeps no offset from UTC,
    ''' only the DateTime Kind.
    ''' </summary>
    Private _InsertDt As System.DateTime
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal Value As System.DateTime)
            _InsertDt = Value
        End Set
    End Property

#End Region

#Region " ModifyStfpID Property "

    ''' <summary>
    ''' ModifyStfpID and ModifyDt stay non-nullable and are still serialized alongside the nullable
    ''' Update fields below; nothing in this class copies values between the two sets, so each must
    ''' be filled on its own.
    ''' </summary>
    Private _ModifyStfpID As System.Guid
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal Value As System.Guid)
            _ModifyStfpID = Value
        End Set
    End Property

#End Region

#Region " ModifyDt Property "

    ''' <summary>
    ''' Defaults to DateTime.MinValue; a caller checking whether a modification was ever stamped
    ''' must compare against that value, while UpdateDt can simply be Nothing.
    ''' </summary>
    Private _ModifyDt As System.DateTime
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal Value As System.DateTime)
            _ModifyDt = Value
        End Set
    End Property

#End Region

#Region " CacheNr Property "

    ''' <summary>
    ''' A Byte, so only 0 to 255 fit; converting 256 with CByte raises OverflowException, and
    ''' subtracting 1 from 0 fails the same way under default overflow checking.
    ''' </summary>
    Private _CacheNr As Byte
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property CacheNr() As Byte
        Get
            Return _CacheNr
        End Get
        Set(ByVal Value As Byte)
            _CacheNr = Value
        End Set
    End Property

#End Region

#Region " UpdateStfpId Property "

    ''' <summary>
    ''' Nullable Guid, so unlike ModifyStfpID it can hold Nothing, which is distinct from
    ''' Guid.Empty.
    ''' </summary>
    Private _UpdateStfpId As System.Nullable(Of System.Guid)
#Disable Warning BC42309 ' XML comment block is not well-formed
    ''' Modified Reason: Replaces ModifyStfpId to support queuing
#Enable Warning BC42309 ' XML comment block is not well-formed
    ''' <remarks>Modified: 2012.10.17; ControlFreak v.3.1.3033.28870</remarks>
    <DataMember()> _
    Public Overridable Property UpdateStfpId() As System.Nullable(Of System.Guid)
        Get
            Return _UpdateStfpId
        End Get
        Set(ByVal Value As System.Nullable(Of System.Guid))
            _UpdateStfpId = Value
        End Set
    End Property

#End Region

#Region " UpdateDt Property "

    ''' <summary>
    ''' Nullable DateTimeOffset; with UpdateDtAsSaved and UpdateDtDate it forms another trio whose
    ''' members are set only one by one.
    ''' </summary>
    Private _UpdateDt As System.Nullable(Of System.DateTimeOffset)
#Disable Warning BC42309 ' XML comment block is not well-formed
    ''' Modified Reason: Replaces ModifyDt to support queuing
#Enable Warning BC42309 ' XML comment block is not well-formed
    ''' <remarks>Modified: 2012.10.17; ControlFreak v.3.1.3033.28870</remarks>
    <DataMember()> _
    Public Overridable Property UpdateDt() As System.Nullable(Of System.DateTimeOffset)
        Get
            Return _UpdateDt
        End Get
        Set(ByVal Value As System.Nullable(Of System.DateTimeOffset))
            _UpdateDt = Value
        End Set
    End Property

#End Region


#Region " UpdateDtAsSaved Property "

    ''' <summary>
    ''' Nothing by default and set only directly; it does not follow UpdateDt when UpdateDt changes.
    ''' </summary>
    Private _UpdateDtAsSaved As System.Nullable(Of System.DateTimeOffset)
#Disable Warning BC42309 ' XML comment block is not well-formed
    ''' Modified Reason: Replaces ModifyDtAsSaved to support queuing
#Enable Warning BC42309 ' XML comment block is not well-formed
    ''' <remarks>Modified: 2012.10.17; ControlFreak v.3.1.3033.28870</remarks>
    <DataMember()> _
    Public Overridable Property UpdateDtAsSaved() As System.Nullable(Of System.DateTimeOffset)
        Get
            Return _UpdateDtAsSaved
        End Get
        Set(ByVal Value As System.Nullable(Of System.DateTimeOffset))
            _UpdateDtAsSaved = Value
        End Set
    End Property

#End Region


#Region " UpdateDtDate Property "

    ''' <summary>
    ''' A nullable DateTime kept apart from the DateTimeOffset UpdateDt, so it can hold Nothing
    ''' while UpdateDt has a value, or the reverse.
    ''' </summary>
    Private _UpdateDtDate As System.Nullable(Of System.DateTime)
#Disable Warning BC42309 ' XML comment block is not well-formed
    ''' Modified Reason: Replaces ModifyDtDate to support queuing
#Enable Warning BC42309 ' XML comment block is not well-formed
    ''' <remarks>Modified: 2012.10.17; ControlFreak v.3.1.3033.28870</remarks>
    <DataMember()> _
    Public Overridable Property UpdateDtDate() As System.Nullable(Of System.DateTime)
        Get
            Return _UpdateDtDate
        End Get
        Set(ByVal Value As System.Nullable(Of System.DateTime))
            _UpdateDtDate = Value
        End Set
    End Property

#End Region

    ' The relationship properties

#Region " ClinicStaffList Property "

    ''' <summary>
    ''' Created by its initializer when the object is built with New; DataContractSerializer builds
    ''' objects without running initializers, so a deserialized instance whose data omits this
    ''' member holds Nothing here, and the same holds for every list field below.
    ''' </summary>
    Private _ClinicStaffList As New Services.Base.BusinessObjects.ServiceList(Of ClinicStaff)
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property ClinicStaffList() As Services.Base.BusinessObjects.ServiceList(Of ClinicStaff)
        Get
            Return _ClinicStaffList
        End Get
        Set(ByVal Value As Services.Base.BusinessObjects.ServiceList(Of ClinicStaff))
            _ClinicStaffList = Value
        End Set
    End Property

#End Region

#Region " ClinicStaffDeletedList Property "

    ''' <summary>
    ''' A separate instance from ClinicStaffList; no code here moves a ClinicStaff item from one to
    ''' the other, so the caller decides which list each item travels in.
    ''' </summary>
    Private _ClinicStaffDeletedList As New Services.Base.BusinessObjects.ServiceList(Of ClinicStaff)
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property ClinicStaffDeletedList() As Services.Base.BusinessObjects.ServiceList(Of ClinicStaff)
        Get
            Return _ClinicStaffDeletedList
        End Get
        Set(ByVal Value As Services.Base.BusinessObjects.ServiceList(Of ClinicStaff))
            _ClinicStaffDeletedList = Value
        End Set
    End Property

#End Region

#Region " UserClinicsList Property "

    ''' <summary>
    ''' Same live-and-deleted arrangement as the ClinicStaff pair, with UserClinics items; the two
    ''' lists start as different instances.
    ''' </summary>
    Private _UserClinicsList As New Services.Base.BusinessObjects.ServiceList(Of UserClinics)
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property UserClinicsList() As Services.Base.BusinessObjects.ServiceList(Of UserClinics)
        Get
            Return _UserClinicsList
        End Get
        Set(ByVal Value As Services.Base.BusinessObjects.ServiceList(Of UserClinics))
            _UserClinicsList = Value
        End Set
    End Property

#End Region

#Region " UserClinicsDeletedList Property "

    ''' <summary>
    ''' Kept as its own instance next to UserClinicsList; replacing either through its setter leaves
    ''' the other untouched.
    ''' </summary>
    Private _UserClinicsDeletedList As New Services.Base.BusinessObjects.ServiceList(Of UserClinics)
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property UserClinicsDeletedList() As Services.Base.BusinessObjects.ServiceList(Of UserClinics)
        Get
            Return _UserClinicsDeletedList
        End Get
        Set(ByVal Value As Services.Base.BusinessObjects.ServiceList(Of UserClinics))
            _UserClinicsDeletedList = Value
        End Set
    End Property

#End Region

#Region " BFPCList Property "

    ''' <summary>
    ''' Third list pair, holding BFPC items, built and serialized exactly like the other two pairs.
    ''' </summary>
    Private _BFPCList As New Services.Base.BusinessObjects.ServiceList(Of BFPC)
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property BFPCList() As Services.Base.BusinessObjects.ServiceList(Of BFPC)
        Get
            Return _BFPCList
        End Get
        Set(ByVal Value As Services.Base.BusinessObjects.ServiceList(Of BFPC))
            _BFPCList = Value
        End Set
    End Property

#End Region

#Region " BFPCDeletedList Property "

    ''' <summary>
    ''' As with the other deleted lists, this starts as its own instance and fills only through
    ''' caller code.
    ''' </summary>
    Private _BFPCDeletedList As New Services.Base.BusinessObjects.ServiceList(Of BFPC)
    ''' <Modified>Modified 11/19/2015</Modified>
    ' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property BFPCDeletedList() As Services.Base.BusinessObjects.ServiceList(Of BFPC)
        Get
            Return _BFPCDeletedList
        End Get
        Set(ByVal Value As Services.Base.BusinessObjects.ServiceList(Of BFPC))
            _BFPCDeletedList = Value
        End Set
    End Property

#End Region

End Class
