Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' This Class adds detail to a LocalAgency
''' </summary>
<DataContract()> _
Public Class LocalAgency
    Inherits WICBusinessObject

#Region " Private Members "
    ' This section defines the field mappings to the table columns

    Private _ID As System.Guid
    ''' <summary>
    ''' Int16 holds only -32,768 to 32,767, so a wider source value cannot be stored here.
    ''' </summary>
    Private _FFLocalAgencyID As System.Int16
    ''' <summary>
    ''' ContactTitle, Name, RetailCoordinator and EmailAddress are stored exactly as given. This
    ''' class checks neither emptiness nor email format, and DataContractSerializer writes Nothing
    ''' as a nil element, so a receiver can tell Nothing apart from an empty string.
    ''' </summary>
    Private _ContactTitle As String
    Private _Name As String
    Private _RetailCoordinator As String
    Private _EmailAddress As String
    ''' <summary>
    ''' Phone, fax and zip parts are strings, so a value such as 0123 keeps its leading zero. No
    ''' length or format is enforced in this class.
    ''' </summary>
    Private _BusinessAreaCode As String
    ''' <summary>
    ''' The number and extension are kept apart from the area code, and nothing here joins them. For
    ''' example, area code "555", number "0142" and extension "12" stay as three separate strings.
    ''' </summary>
    Private _BusinessPhoneNr As String
    Private _BusinessPhoneExt As String
    Private _FaxAreaCode As String
    Private _FaxPhoneNumber As String
    ''' <summary>
    ''' ContactNm is independent of ContactTitle and AttentionNm, and no code in this class keeps
    ''' these name fields consistent with one another.
    ''' </summary>
    Private _ContactNm As String
    ''' <summary>
    ''' Nullable, so an unset value (Nothing) stays distinct from False.
    ''' </summary>
    Private _BFPCIn As Nullable(Of Boolean)
    ''' <summary>
    ''' The address parts are independent strings. POBox, Suite and both street lines can all be set
    ''' at once, and nothing here chooses between them or checks that any are present.
    ''' </summary>
    Private _AttentionNm As String
    Private _StreetAddrLine1 As String
    Private _StreetAddrLine2 As String
    Private _POBox As String
    Private _Suite As String
    Private _City As String
    Private _State As String
    ''' <summary>
    ''' ZipCode and ZipPlus4 are held separately. A caller with "12345-6789" must split it into
    ''' "12345" and "6789" itself, because this class neither splits nor joins them.
    ''' </summary>
    Private _ZipCode As String
    Private _ZipPlus4 As String
    Private _CountyNm As String
    ''' <summary>
    ''' Status is free text, and this class enforces no list of allowed values.
    ''' </summary>
    Private _Status As String
    ''' <summary>
    ''' Guid and DateTime cannot be Nothing. An unset InsertDt or ModifyDt reads as
    ''' DateTime.MinValue, not as null.
    ''' </summary>
    Private _InsertStfpID As System.Guid
    ''' <summary>
    ''' Nothing in this class fills the audit fields. InsertStfpID and ModifyStfpID stay Guid.Empty
    ''' until a caller sets them through their properties.
    ''' </summary>
    Private _InsertDt As System.DateTime
    Private _ModifyStfpID As System.Guid
    Private _ModifyDt As System.DateTime
    ''' <summary>
    ''' The initializer runs only for objects built with New. After deserialization this list holds
    ''' what the sender sent, which may be Nothing.
    ''' </summary>
    Private _ClinicListList As New ServiceList(Of ClinicList)
    ''' <summary>
    ''' Paired with ClinicListList the way CodeTypeDeletedList is paired with CodeTypeList.
    ''' </summary>
    Private _ClinicListDeletedList As New ServiceList(Of ClinicList)
#End Region
#Region " Properties "

    ''' <summary>
    ''' No DataMember sets an Order, so DataContractSerializer writes these members alphabetically,
    ''' after any members of the base class.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            ' A newly constructed object returns Guid.Empty here until a value is assigned,
            ' because ID is never generated in this class.
            Return Me._ID
        End Get
        Set(ByVal Value As System.Guid)
            Me._ID = Value
        End Set
    End Property

    ''' <summary>
    ''' DataMember has no Name argument, so the element name is the property name. Renaming
    ''' FFLocalAgencyID, or any other property here, changes the serialized contract that clients
    ''' see.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FFLocalAgencyID() As System.Int16
        Get
            Return Me._FFLocalAgencyID
        End Get
        Set(ByVal Value As System.Int16)
            ' Narrowing happens at the caller, before this setter runs. Under VB's default
            ' overflow checking, CShort(40000) throws OverflowException at the call site.
            Me._FFLocalAgencyID = Value
        End Set
    End Property

    ''' <summary>
    ''' Every property here is Overridable, and DataContractSerializer reads and writes through the
    ''' property, not the field. A derived class that overrides a getter or setter therefore changes
    ''' what is serialized.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ContactTitle() As String
        Get
            Return Me._ContactTitle
        End Get
        Set(ByVal Value As String)
            Me._ContactTitle = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(ByVal Value As String)
            Me._Name = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RetailCoordinator() As String
        Get
            Return Me._RetailCoordinator
        End Get
        Set(ByVal Value As String)
            Me._RetailCoordinator = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EmailAddress() As String
        Get
            Return Me._EmailAddress
        End Get
        Set(ByVal Value As String)
            Me._EmailAddress = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BusinessAreaCode() As String
        Get
            Return Me._BusinessAreaCode
        End Get
        Set(ByVal Value As String)
            Me._BusinessAreaCode = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BusinessPhoneNr() As String
        Get
            Return Me._BusinessPhoneNr
        End Get
        Set(ByVal Value As String)
            Me._BusinessPhoneNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BusinessPhoneExt() As String
        Get
            Return Me._BusinessPhoneExt
        End Get
        Set(ByVal Value As String)
            Me._BusinessPhoneExt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FaxAreaCode() As String
        Get
            Return Me._FaxAreaCode
        End Get
        Set(ByVal Value As String)
            Me._FaxAreaCode = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FaxPhoneNumber() As String
        Get
            Return Me._FaxPhoneNumber
        End Get
        Set(ByVal Value As String)
            Me._FaxPhoneNumber = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ContactNm() As String
        Get
            Return Me._ContactNm
        End Get
        Set(ByVal Value As String)
            Me._ContactNm = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFPCIn() As Nullable(Of Boolean)
        Get
            Return Me._BFPCIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            ' The setter stores Nothing as given. DataContractSerializer then writes it as a nil
            ' element, so the unset state survives a round trip.
            Me._BFPCIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AttentionNm() As String
        Get
            Return Me._AttentionNm
        End Get
        Set(ByVal Value As String)
            Me._AttentionNm = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StreetAddrLine1() As String
        Get
            Return Me._StreetAddrLine1
        End Get
        Set(ByVal Value As String)
            ' Like the other string setters, this one stores the value unchanged. Leading or
            ' trailing spaces and empty strings are not trimmed or rejected.
            Me._StreetAddrLine1 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StreetAddrLine2() As String
        Get
            Return Me._StreetAddrLine2
        End Get
        Set(ByVal Value As String)
            Me._StreetAddrLine2 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property POBox() As String
        Get
            Return Me._POBox
        End Get
        Set(ByVal Value As String)
            Me._POBox = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Suite() As String
        Get
            Return Me._Suite
        End Get
        Set(ByVal Value As String)
            Me._Suite = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property City() As String
        Get
            Return Me._City
        End Get
        Set(ByVal Value As String)
            Me._City = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property State() As String
        Get
            Return Me._State
        End Get
        Set(ByVal Value As String)
            Me._State = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ZipCode() As String
        Get
            Return Me._ZipCode
        End Get
        Set(ByVal Value As String)
            ' No length or digit check is made, so "1234" or "ABCDE" is accepted as readily as
            ' "12345".
            Me._ZipCode = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ZipPlus4() As String
        Get
            Return Me._ZipPlus4
        End Get
        Set(ByVal Value As String)
            Me._ZipPlus4 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property CountyNm() As String
        Get
            Return Me._CountyNm
        End Get
        Set(ByVal Value As String)
            Me._CountyNm = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Status() As String
        Get
            Return Me._Status
        End Get
        Set(ByVal Value As String)
            ' Any string, including Nothing, replaces the current status without a check against
            ' the previous value.
            Me._Status = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return Me._InsertStfpID
        End Get
        Set(ByVal Value As System.Guid)
            ' The setter accepts any Guid, including Guid.Empty, so it cannot by itself show
            ' whether an insert was recorded.
            Me._InsertStfpID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return Me._InsertDt
        End Get
        Set(ByVal Value As System.DateTime)
            Me._InsertDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return Me._ModifyStfpID
        End Get
        Set(ByVal Value As System.Guid)
            Me._ModifyStfpID = Value
        End Set
    End Property

    ''' <summary>
    ''' No ordering between InsertDt and ModifyDt is checked. A ModifyDt earlier than InsertDt, or
    ''' left at DateTime.MinValue, is accepted.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime
        Get
            Return Me._ModifyDt
        End Get
        Set(ByVal Value As System.DateTime)
            Me._ModifyDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ClinicListList() As ServiceList(Of ClinicList)
        Get
            Return Me._ClinicListList
        End Get
        Set(ByVal Value As ServiceList(Of ClinicList))
            ' The setter accepts Nothing. After that the getter returns Nothing, so a caller that
            ' adds items must check first or assign a new list.
            Me._ClinicListList = Value
        End Set
    End Property

    ''' <summary>
    ''' The deleted list is also a DataMember, so removed entries travel with the object when it is
    ''' serialized.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ClinicListDeletedList() As ServiceList(Of ClinicList)
        Get
            Return Me._ClinicListDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ClinicList))
            ' Neither list setter touches the other list. Moving a ClinicList from ClinicListList
            ' into this list is left entirely to callers, and nothing here prevents the same item
            ' from appearing in both.
            Me._ClinicListDeletedList = Value
        End Set
    End Property

#End Region


End Class
