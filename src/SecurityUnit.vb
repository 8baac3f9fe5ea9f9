' Describes one securable unit for transfer over a WCF data contract: an ID and name, a business
' service code, a parameter name and value pair, a display order and insert audit stamps. Its
' flags come in two kinds. TodayIn, DisconnectedIn and TaskIn are plain Booleans. StateIn, LAIn
' and ClinicIn are nullable and share the State, LA and Clinic prefixes used on
' SecurityUnitPermission's flags. All properties are simple overridable accessors marked
' DataMember.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class SecurityUnit
    Inherits WICBusinessObject

    Private _ID As Guid
    Private _Name, _BusinessServiceCd, _ParameterName, _ParameterValue As String
    ''' <summary>
    ''' These three are plain Boolean and are never Nothing, so an unset flag reads as False and
    ''' cannot be told apart from an explicit False.
    ''' </summary>
    Private _TodayIn, _DisconnectedIn, _TaskIn As Boolean
    ''' <summary>
    ''' These nullable flags have three states. VB's If treats Nothing as False, and Not Nothing is
    ''' still Nothing, so both If StateIn Then and If Not StateIn Then skip their bodies when the
    ''' value is unset. HasValue or GetValueOrDefault makes the choice explicit.
    ''' </summary>
    Private _StateIn, _LAIn, _ClinicIn As Nullable(Of Boolean)
    ''' <summary>
    ''' Byte limits the display sequence to 0 to 255, and assigning a larger Integer raises
    ''' OverflowException under VB's checked conversions.
    ''' </summary>
    Private _DisplaySeqNr As Byte
    ''' <summary>
    ''' Only insert audit fields exist on this class; it has no ModifyStfpID or ModifyDt pair like
    ''' SecurityRole.
    ''' </summary>
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime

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
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BusinessServiceCd() As String
        Get
            Return _BusinessServiceCd
        End Get
        Set(ByVal value As String)
            _BusinessServiceCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property TodayIn() As Boolean
        Get
            Return _TodayIn
        End Get
        Set(ByVal value As Boolean)
            _TodayIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DisconnectedIn() As Boolean
        Get
            Return _DisconnectedIn
        End Get
        Set(ByVal value As Boolean)
            _DisconnectedIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property TaskIn() As Boolean
        Get
            Return _TaskIn
        End Get
        Set(ByVal value As Boolean)
            _TaskIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StateIn() As Nullable(Of Boolean)
        Get
            Return _StateIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _StateIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LAIn() As Nullable(Of Boolean)
        Get
            Return _LAIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _LAIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ClinicIn() As Nullable(Of Boolean)
        Get
            Return _ClinicIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _ClinicIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DisplaySeqNr() As Byte
        Get
            Return _DisplaySeqNr
        End Get
        Set(ByVal value As Byte)
            _DisplaySeqNr = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ParameterName() As String
        Get
            Return _ParameterName
        End Get
        Set(ByVal value As String)
            _ParameterName = value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property ParameterValue() As String
        Get
            Return _ParameterValue
        End Get
        Set(ByVal value As String)
            _ParameterValue = value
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

End Class
