Imports System.Runtime.Serialization

''' <summary>
''' Only members marked DataMember are serialized, and each is named after its property. Renaming a
''' property therefore changes the contract that clients read. Nothing here validates or
''' cross-checks a value, and every property is Overridable.
''' </summary>
<DataContract()> _
Public Class StaffPersonSearchResult
    Inherits Services.Base.BusinessObjects.WICBusinessObject

#Region " Constructors "

    ''' <summary>
    ''' default constructor
    ''' Added 01/02/13        Copied default Lookdown template, added additional properties (UserID, LocalAgencies)
    ''' </summary>
    ''' <remarks>Modified: 2013.01.02; ControlFreak v.3.1.2311.20955</remarks>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " ID Property "

    ''' <summary>
    ''' This stays Guid.Empty until assigned. The converter sets it for every row without a null
    ''' check.
    ''' </summary>
    Private _ID As System.Guid

    ''' <Added>Added 01/02/13        Copied default Lookdown template, added additional properties (UserID, LocalAgencies)</Added>
    ''' <remarks>Modified: 2013.01.02; ControlFreak v.3.1.2311.20955</remarks>
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As System.Guid)
            _ID = Value
        End Set
    End Property

#End Region

#Region " UserId Property "

    ''' <summary>
    ''' Nothing here means the source column was null. The converter never turns a null into an
    ''' empty string, so callers must tell Nothing apart from "". The same holds for the name fields
    ''' and LocalAgencies.
    ''' </summary>
    Private _UserId As String

    ''' <Added>Added 01/02/13        Copied default Lookdown template, added additional properties (UserID, LocalAgencies)</Added>
    ''' <remarks>Modified: 2013.01.02; ControlFreak v.3.1.2311.20955</remarks>
    <DataMember()> _
    Public Overridable Property UserId() As String
        Get
            Return _UserId
        End Get
        Set(ByVal Value As String)
            _UserId = Value
        End Set
    End Property

#End Region

#Region " FirstName Property "

    Private _FirstName As String

    ''' <Added>Added 01/02/13        Copied default Lookdown template, added additional properties (UserID, LocalAgencies)</Added>
    ''' <remarks>Modified: 2013.01.02; ControlFreak v.3.1.2311.20955</remarks>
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
    ''' This holds a whole string with no length check, so a value longer than one character passes
    ''' through unchanged.
    ''' </summary>
    Private _MiddleInitial As String

    ''' <Added>Added 01/02/13        Copied default Lookdown template, added additional properties (UserID, LocalAgencies)</Added>
    ''' <remarks>Modified: 2013.01.02; ControlFreak v.3.1.2311.20955</remarks>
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

    ''' <Added>Added 01/02/13        Copied default Lookdown template, added additional properties (UserID, LocalAgencies)</Added>
    ''' <remarks>Modified: 2013.01.02; ControlFreak v.3.1.2311.20955</remarks>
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

    ''' <Added>Added 01/02/13        Copied default Lookdown template, added additional properties (UserID, LocalAgencies)</Added>
    ''' <remarks>Modified: 2013.01.02; ControlFreak v.3.1.2311.20955</remarks>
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

#Region " LockedIn Property "

    ''' <summary>
    ''' Both the default and a real value read as False. The converter always copies this from the
    ''' row.
    ''' </summary>
    Private _LockedIn As Boolean

    ''' <Added>Added 01/02/13        Copied default Lookdown template, added additional properties (UserID, LocalAgencies)</Added>
    ''' <remarks>Modified: 2013.01.02; ControlFreak v.3.1.2311.20955</remarks>
    <DataMember()> _
    Public Overridable Property LockedIn() As Boolean
        Get
            Return _LockedIn
        End Get
        Set(ByVal Value As Boolean)
            _LockedIn = Value
        End Set
    End Property

#End Region

#Region " Status Property "

    ''' <summary>
    ''' The converter copies this without a null check, so a DBNull in the source column throws
    ''' before this is reached.
    ''' </summary>
    Private _Status As String

    ''' <Added>Added 01/02/13        Copied default Lookdown template, added additional properties (UserID, LocalAgencies)</Added>
    ''' <remarks>Modified: 2013.01.02; ControlFreak v.3.1.2311.20955</remarks>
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

#Region " LocalAgencies Property "

    ''' <summary>
    ''' This is a single string, not a list. This class neither splits it nor checks its contents.
    ''' </summary>
    Private _LocalAgencies As String

    ''' <Added>Added 01/02/13        Copied default Lookdown template, added additional properties (UserID, LocalAgencies)</Added>
    ''' <remarks>Modified: 2013.01.02; ControlFreak v.3.1.2311.20955</remarks>
    <DataMember()> _
    Public Overridable Property LocalAgencies() As String
        Get
            Return _LocalAgencies
        End Get
        Set(ByVal Value As String)
            _LocalAgencies = Value
        End Set
    End Property

#End Region

End Class
