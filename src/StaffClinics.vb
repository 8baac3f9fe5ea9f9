' Carries one StaffClinics record as a data contract: Guid, Integer, Short and String values plus
' a pair of StaffRoles lists. Every property is a plain backing-field accessor with no validation,
' so the object holds exactly what the last caller or deserializer put in it. The two lists are
' the only nested part, and each StaffRoles item carries its own pair of permission lists, so the
' whole tree serializes together. Nothing in the class keeps the live and deleted lists
' consistent; whoever fills them decides which items go where.
Imports System.Runtime.Serialization

''' <Added>Added property LocalAgencyName 01/25/2015</Added>
''' <Changes>
''' 11/19/2015      Moved code to improve efficiency.
''' </Changes>
<DataContract()> _
Public Class StaffClinics
    Inherits Services.Base.BusinessObjects.WICBusinessObject

#Region "Constructors"
    ''' <summary>
    ''' default constructor
    ''' </summary>
    ''' <remarks>Modified: 2012.08.14; ControlFreak v.3.1.2311.20955</remarks>
    Public Sub New()
       ' The two list field initializers run right after this base call, so a caller using New
       ' never sees those lists as Nothing.
       MyBase.New()
    End Sub
#End Region

    ' The physical properties

#Region " ID Property "

    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    Private _ID As System.Guid
    ''' <summary>
    ''' Guid fields left unset hold Guid.Empty rather than Nothing, so a test for a missing value
    ''' here must compare against Guid.Empty.
    ''' </summary>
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

#Region " LA_ID Property "

    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    Private _LA_ID As System.Guid
    <DataMember()> _
    Public Overridable Property LA_ID() As System.Guid
        Get
            Return _LA_ID
        End Get
        Set(ByVal Value As System.Guid)
            _LA_ID = Value
        End Set
    End Property

#End Region

#Region " FFClinicID Property "

    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    Private _FFClinicID As Integer
    <DataMember()> _
    Public Overridable Property FFClinicID() As Integer
        Get
            Return _FFClinicID
        End Get
        Set(ByVal Value As Integer)
            _FFClinicID = Value
        End Set
    End Property

#End Region

#Region " FFLocalAgencyID Property "

    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    Private _FFLocalAgencyID As Short
    ''' <summary>
    ''' Stored as Short, so only -32768 to 32767 fit; converting an Integer such as 40000 with
    ''' CShort raises OverflowException before this setter is reached.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FFLocalAgencyID() As Short
        Get
            Return _FFLocalAgencyID
        End Get
        Set(ByVal Value As Short)
            _FFLocalAgencyID = Value
        End Set
    End Property

#End Region

#Region " Name Property "

    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    Private _Name As String
    ''' <summary>
    ''' Strings default to Nothing; the setter stores Nothing or an empty string as given and never
    ''' turns one into the other.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

#End Region

#Region " StfP_ID Property "

    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    Private _StfP_ID As System.Guid
    <DataMember()> _
    Public Overridable Property StfP_ID() As System.Guid
        Get
            Return _StfP_ID
        End Get
        Set(ByVal Value As System.Guid)
            _StfP_ID = Value
        End Set
    End Property

#End Region

#Region " Status Property "

    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    Private _Status As String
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

#Region " Cln_ID Property "

    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    Private _Cln_ID As System.Guid
    <DataMember()> _
    Public Overridable Property Cln_ID() As System.Guid
        Get
            Return _Cln_ID
        End Get
        Set(ByVal Value As System.Guid)
            _Cln_ID = Value
        End Set
    End Property

#End Region

#Region " LocalAgencyName Property "

    ''' <remarks>Modified: 2015.01.25; ControlFreak v.4.0.5014.19021</remarks>
    Private _LocalAgencyName As String
    <DataMember()> _
    Public Overridable Property LocalAgencyName() As String
        Get
            Return _LocalAgencyName
        End Get
        Set(ByVal Value As String)
            _LocalAgencyName = Value
        End Set
    End Property

#End Region

    ' The relationship properties

#Region " StaffRolesList Property "

    ''' <summary>
    ''' This initializer runs only when the object is built with New; DataContractSerializer creates
    ''' instances without running initializers, so after deserialization this field is Nothing
    ''' whenever the incoming data lacks the member.
    ''' </summary>
    Private _StaffRolesList As New Services.Base.BusinessObjects.ServiceList(Of StaffRoles)
    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property StaffRolesList() As Services.Base.BusinessObjects.ServiceList(Of StaffRoles)
        Get
            Return _StaffRolesList
        End Get
        Set(ByVal Value As Services.Base.BusinessObjects.ServiceList(Of StaffRoles))
            ' The setter swaps in the given list whole, Nothing included, with no check.
            _StaffRolesList = Value
        End Set
    End Property

#End Region

#Region " StaffRolesDeletedList Property "

    ''' <summary>
    ''' A separate instance from StaffRolesList; nothing here moves items between the two, so
    ''' callers put each StaffRoles item in the list they want it carried in.
    ''' </summary>
    Private _StaffRolesDeletedList As New Services.Base.BusinessObjects.ServiceList(Of StaffRoles)
    ''' <remarks>Modified: 2015.11.19; ControlFreak v.4.0.6015.16385</remarks>
    <DataMember()> _
    Public Overridable Property StaffRolesDeletedList() As Services.Base.BusinessObjects.ServiceList(Of StaffRoles)
        Get
            Return _StaffRolesDeletedList
        End Get
        Set(ByVal Value As Services.Base.BusinessObjects.ServiceList(Of StaffRoles))
            _StaffRolesDeletedList = Value
        End Set
    End Property

#End Region

End Class
