' A serializable record for one entry. It holds identifiers, a recorded date kept in three forms,
' language and education codes, two phone entries, an address part, notes, audit stamps, and a
' list of BFPCDetail children with a parallel deleted list. Every property is a plain get/set over
' its field, so nothing here validates values, formats them, or keeps related fields in step. Both
' child lists exist as soon as the object is constructed, so items can be added to them at once.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization


<DataContract()> _
Public Class BFPC
    Inherits WICBusinessObject 
    
#Region " Member Variables "
    Private _ID As Guid 
    Private _Stfp_ID As Guid 
    ''' <summary>
    ''' The three recorded-date fields are independent: setting RecordedDt does not update
    ''' RecordedDtAsSaved or RecordedDtDate, so code that needs them to agree must set each one. As
    ''' a non-nullable DateTimeOffset, an unset value reads as DateTimeOffset.MinValue rather than
    ''' Nothing.
    ''' </summary>
    Private _RecordedDt As DateTimeOffset
    Private _RecordedDtAsSaved As DateTimeOffset
    ''' <summary>
    ''' A plain DateTime carries no offset, unlike the two fields above, so comparing it with them
    ''' requires choosing an offset or converting.
    ''' </summary>
    Private _RecordedDtDate As DateTime
    Private _LanguageCd As String 
    Private _EducationLevelCd As String 
    Private _BreastFeedingEdCd As String 
    ''' <summary>
    ''' Area code, number and type code are three separate strings; nothing joins them or checks
    ''' them as one phone number.
    ''' </summary>
    Private _PrimaryAreaCode As String 
    Private _PrimaryPhoneNr As String 
    Private _PrimaryPhoneTypeCd As String 
    ''' <summary>
    ''' The alternate phone has its own three fields and can be left Nothing while the primary is
    ''' filled, or the other way round.
    ''' </summary>
    Private _AlternateAreaCode As String 
    Private _AlternatePhoneNr As String 
    Private _AlternatePhoneTypeCd As String 
    Private _City As String 
    ''' <summary>
    ''' Held as a string, so a zip code with leading zeros keeps them, which a numeric type would
    ''' drop.
    ''' </summary>
    Private _ZipCode As String 
    Private _Notes As String 
    ''' <summary>
    ''' The audit stamps are non-nullable, so before they are set they read as Guid.Empty and
    ''' Date.MinValue, never Nothing.
    ''' </summary>
    Private _InsertStfpID As Guid 
    Private _InsertDt As Date 
    Private _ModifyStfpID As Guid 
    Private _ModifyDt As Date 
    ''' <summary>
    ''' Created when the object is constructed; the setter replaces the reference, and
    ''' DataContractSerializer skips field initializers, so after deserialization the list is
    ''' whatever the message carried.
    ''' </summary>
    Private _BFPCDetailList As New ServiceList(Of BFPCDetail) 
    ''' <summary>
    ''' Same element type as the list above but kept separately; moving an item from one list to the
    ''' other is up to the caller.
    ''' </summary>
    Private _BFPCDetailDeletedList As New ServiceList(Of BFPCDetail) 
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
    Public Overridable Property Stfp_ID() As Guid 
        Get
            Return _Stfp_ID
        End Get
        Set(ByVal Value As Guid)
            _Stfp_ID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RecordedDt() As DateTimeOffset
        Get
            Return _RecordedDt
        End Get
        Set(ByVal Value As DateTimeOffset)
            _RecordedDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RecordedDtAsSaved() As DateTimeOffset
        Get
            Return _RecordedDtAsSaved
        End Get
        Set(ByVal Value As DateTimeOffset)
            _RecordedDtAsSaved = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RecordedDtDate() As DateTime
        Get
            Return _RecordedDtDate
        End Get
        Set(ByVal Value As DateTime)
            _RecordedDtDate = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LanguageCd() As String 
        Get
            Return _LanguageCd
        End Get
        Set(ByVal Value As String)
            _LanguageCd = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EducationLevelCd() As String 
        Get
            Return _EducationLevelCd
        End Get
        Set(ByVal Value As String)
            _EducationLevelCd = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BreastFeedingEdCd() As String 
        Get
            Return _BreastFeedingEdCd
        End Get
        Set(ByVal Value As String)
            _BreastFeedingEdCd = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property PrimaryAreaCode() As String 
        Get
            Return _PrimaryAreaCode
        End Get
        Set(ByVal Value As String)
            _PrimaryAreaCode = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property PrimaryPhoneNr() As String 
        Get
            Return _PrimaryPhoneNr
        End Get
        Set(ByVal Value As String)
            _PrimaryPhoneNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property PrimaryPhoneTypeCd() As String 
        Get
            Return _PrimaryPhoneTypeCd
        End Get
        Set(ByVal Value As String)
            _PrimaryPhoneTypeCd = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AlternateAreaCode() As String 
        Get
            Return _AlternateAreaCode
        End Get
        Set(ByVal Value As String)
            _AlternateAreaCode = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AlternatePhoneNr() As String 
        Get
            Return _AlternatePhoneNr
        End Get
        Set(ByVal Value As String)
            _AlternatePhoneNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AlternatePhoneTypeCd() As String 
        Get
            Return _AlternatePhoneTypeCd
        End Get
        Set(ByVal Value As String)
            _AlternatePhoneTypeCd = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property City() As String 
        Get
            Return _City
        End Get
        Set(ByVal Value As String)
            _City = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ZipCode() As String 
        Get
            Return _ZipCode
        End Get
        Set(ByVal Value As String)
            _ZipCode = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Notes() As String 
        Get
            Return _Notes
        End Get
        Set(ByVal Value As String)
            _Notes = Value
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

    <DataMember()> _
    Public Overridable Property BFPCDetailList() As ServiceList(Of BFPCDetail) 
        Get
            Return _BFPCDetailList
        End Get
        Set(ByVal value As ServiceList(Of BFPCDetail))
            ' Assigning Nothing here makes later reads return Nothing, so code that adds to the
            ' list must check it first.
            _BFPCDetailList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFPCDetailDeletedList() As ServiceList(Of BFPCDetail) 
        Get
            Return _BFPCDetailDeletedList
        End Get
        Set(ByVal value As ServiceList(Of BFPCDetail))
            _BFPCDetailDeletedList = value
        End Set
    End Property

#End Region

End Class
