' Describes one laptop as a serializable record: its ID and SG_ID, an MSDEInstanceNm, an Active
' value held as an Integer, a schedule offset, the LocalAccnt and SAAccnt string fields, a status
' and insert details. Each laptop carries its own LaptopInitialization records in a current list
' and a deleted list, so one Laptop message can carry its child records and their removals
' together. Every property is a DataMember with a plain backing field and no checks.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()>
Public Class Laptop
    Inherits WICBusinessObject
    ' ** Private Member Variables
    Private _ID As Guid
    Private _SG_ID As Guid
    Private _MSDEInstanceNm As String
    ''' <summary>
    ''' Active is an Integer rather than a Boolean, so any integer can be stored and no range is
    ''' enforced here.
    ''' </summary>
    Private _Active As Integer
    ''' <summary>
    ''' Short, so the offset is limited to -32768 through 32767.
    ''' </summary>
    Private _ScheduleOffset As Short
    Private _LocalAccntNm As String
    Private _LocalAccntID As String
    ''' <summary>
    ''' Both password fields are DataMembers, so they are serialized with the rest of the record
    ''' whenever a Laptop is sent.
    ''' </summary>
    Private _LocalAccntPW As String
    Private _SAAccntPW As String
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' InsertDt is not nullable, so a Laptop that was never stamped carries Date.MinValue.
    ''' </summary>
    Private _InsertDt As Date
    ''' <summary>
    ''' Status is a free string; no set of allowed values is enforced here.
    ''' </summary>
    Private _Status As String
    ''' <summary>
    ''' Child lists start empty on construction, so records can be added directly; the setters below
    ''' may replace either list with Nothing.
    ''' </summary>
    Private _LaptopInitializationList As ServiceList(Of LaptopInitialization) = New ServiceList(Of LaptopInitialization)
    Private _LaptopInitializationDeletedList As ServiceList(Of LaptopInitialization) = New ServiceList(Of LaptopInitialization)

    ' ** Public Properties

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
    Public Overridable Property SG_ID() As Guid
        Get
            Return _SG_ID
        End Get
        Set(ByVal value As Guid)
            _SG_ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property MSDEInstanceNm() As String
        Get
            Return _MSDEInstanceNm
        End Get
        Set(ByVal value As String)
            _MSDEInstanceNm = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Active() As Integer
        Get
            Return _Active
        End Get
        Set(ByVal value As Integer)
            _Active = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property ScheduleOffset() As Short
        Get
            Return _ScheduleOffset
        End Get
        Set(ByVal value As Short)
            _ScheduleOffset = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property LocalAccntNm() As String
        Get
            Return _LocalAccntNm
        End Get
        Set(ByVal value As String)
            _LocalAccntNm = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property LocalAccntID() As String
        Get
            Return _LocalAccntID
        End Get
        Set(ByVal value As String)
            _LocalAccntID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property LocalAccntPW() As String
        Get
            Return _LocalAccntPW
        End Get
        Set(ByVal value As String)
            _LocalAccntPW = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property SAAccntPW() As String
        Get
            Return _SAAccntPW
        End Get
        Set(ByVal value As String)
            _SAAccntPW = value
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
    Public Overridable Property InsertDt() As Date
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As Date)
            _InsertDt = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal value As String)
            _Status = value
        End Set
    End Property
    ' ** LaptopInitialization
    <DataMember()> _
    Public Overridable Property LaptopInitializationList() As ServiceList(Of LaptopInitialization)
        Get
            Return _LaptopInitializationList
        End Get
        Set(ByVal value As ServiceList(Of LaptopInitialization))
            _LaptopInitializationList = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property LaptopInitializationDeletedList() As ServiceList(Of LaptopInitialization)
        Get
            Return _LaptopInitializationDeletedList
        End Get
        Set(ByVal value As ServiceList(Of LaptopInitialization))
            _LaptopInitializationDeletedList = value
        End Set
    End Property


End Class
