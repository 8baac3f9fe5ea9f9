' Holds one permission record that carries a Unit_ID and a Role_ID, serialized as a WCF data
' contract. Besides its own ID, those two IDs and the insert and modify audit stamps, it has 21
' nullable Boolean flags arranged as a grid. The grid has three prefixes, State, LA and Clinic,
' each combined with the same seven actions: New, Edit, EditToday, Delete, DeleteToday, View and
' Execute. Each property is a plain overridable DataMember accessor with no checks, so any mix of
' True, False and Nothing can be stored.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class SecurityUnitPermission
    Inherits WICBusinessObject

    ''' <summary>
    ''' ID is a non-nullable Guid while the two link IDs below are nullable. A permission can
    ''' therefore exist in memory with no unit or role attached, and Nothing there is distinct from
    ''' Guid.Empty.
    ''' </summary>
    Private _ID As Guid
    Private _Unit_ID As Nullable(Of Guid)
    ''' <summary>
    ''' SecurityUser.Role_ID is a plain Guid but this one is nullable. Comparing them with = gives
    ''' Nothing instead of False when this side is unset, and VB's If then treats them as unequal.
    ''' </summary>
    Private _Role_ID As Nullable(Of Guid)
    ''' <summary>
    ''' The audit stamps are value types that nothing here fills; a value never assigned reads as
    ''' the Guid or DateTime default.
    ''' </summary>
    Private _InsertStfpID, _ModifyStfpID As Guid
    Private _InsertDt, _ModifyDt As DateTime
    ''' <summary>
    ''' All 21 flags start as Nothing, not False, so a freshly built permission neither grants nor
    ''' denies anything explicitly. Readers must pick a rule for Nothing. GetValueOrDefault() yields
    ''' False, and If perm.StateViewIn Then also skips its body when the value is Nothing.
    ''' </summary>
    Private _StateNewIn, _StateEditIn, _StateEditTodayIn, _StateDeleteIn, _StateDeleteTodayIn, _StateViewIn, _StateExecuteIn _
           , _LANewIn, _LAEditIn, _LAEditTodayIn, _LADeleteIn, _LADeleteTodayIn, _LAViewIn, _LAExecuteIn _
           , _ClinicNewIn, _ClinicEditIn, _ClinicEditTodayIn, _ClinicDeleteIn, _ClinicDeleteTodayIn, _ClinicViewIn, _ClinicExecuteIn _
           As Nullable(Of Boolean)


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
    Public Overridable Property Unit_ID() As Nullable(Of Guid)
        Get
            Return _Unit_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _Unit_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Role_ID() As Nullable(Of Guid)
        Get
            Return _Role_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _Role_ID = value
        End Set
    End Property

    ''' <summary>
    ''' Each State flag has an LA and a Clinic twin with the same action suffix. For example,
    ''' StateEditTodayIn, LAEditTodayIn and ClinicEditTodayIn form one column of the grid, so the
    ''' three groups stay aligned only if they are changed together.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property StateNewIn() As Nullable(Of Boolean)
        Get
            Return _StateNewIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _StateNewIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StateEditIn() As Nullable(Of Boolean)
        Get
            Return _StateEditIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _StateEditIn = value
        End Set
    End Property

    ''' <summary>
    ''' EditToday and DeleteToday are separate flags beside Edit and Delete. Nothing in this class
    ''' derives one from the other, so setting StateEditIn to True leaves StateEditTodayIn as it
    ''' was.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property StateEditTodayIn() As Nullable(Of Boolean)
        Get
            Return _StateEditTodayIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _StateEditTodayIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StateDeleteIn() As Nullable(Of Boolean)
        Get
            Return _StateDeleteIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _StateDeleteIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StateDeleteTodayIn() As Nullable(Of Boolean)
        Get
            Return _StateDeleteTodayIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _StateDeleteTodayIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StateViewIn() As Nullable(Of Boolean)
        Get
            Return _StateViewIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _StateViewIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StateExecuteIn() As Nullable(Of Boolean)
        Get
            Return _StateExecuteIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _StateExecuteIn = value
        End Set
    End Property

    ''' <summary>
    ''' The LA group repeats the seven State actions in the same order, from New through Execute.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property LANewIn() As Nullable(Of Boolean)
        Get
            Return _LANewIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _LANewIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LAEditIn() As Nullable(Of Boolean)
        Get
            Return _LAEditIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _LAEditIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LAEditTodayIn() As Nullable(Of Boolean)
        Get
            Return _LAEditTodayIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _LAEditTodayIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LADeleteIn() As Nullable(Of Boolean)
        Get
            Return _LADeleteIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _LADeleteIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LADeleteTodayIn() As Nullable(Of Boolean)
        Get
            Return _LADeleteTodayIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _LADeleteTodayIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LAViewIn() As Nullable(Of Boolean)
        Get
            Return _LAViewIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _LAViewIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LAExecuteIn() As Nullable(Of Boolean)
        Get
            Return _LAExecuteIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _LAExecuteIn = value
        End Set
    End Property

    ''' <summary>
    ''' The Clinic group is the third and last row of the grid, again New, Edit, EditToday, Delete,
    ''' DeleteToday, View and Execute.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ClinicNewIn() As Nullable(Of Boolean)
        Get
            Return _ClinicNewIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _ClinicNewIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ClinicEditIn() As Nullable(Of Boolean)
        Get
            Return _ClinicEditIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _ClinicEditIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ClinicEditTodayIn() As Nullable(Of Boolean)
        Get
            Return _ClinicEditTodayIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _ClinicEditTodayIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ClinicDeleteIn() As Nullable(Of Boolean)
        Get
            Return _ClinicDeleteIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _ClinicDeleteIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ClinicDeleteTodayIn() As Nullable(Of Boolean)
        Get
            Return _ClinicDeleteTodayIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _ClinicDeleteTodayIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ClinicViewIn() As Nullable(Of Boolean)
        Get
            Return _ClinicViewIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _ClinicViewIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ClinicExecuteIn() As Nullable(Of Boolean)
        Get
            Return _ClinicExecuteIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _ClinicExecuteIn = value
        End Set
    End Property

    ''' <summary>
    ''' The audit properties follow the flags. Their position does not affect serialization, because
    ''' DataContractSerializer sorts members without an explicit Order alphabetically.
    ''' </summary>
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

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            _ModifyStfpID = value
        End Set
    End Property

    ''' <summary>
    ''' ModifyDt is a plain DateTime, so a value never set reads as DateTime.MinValue rather than
    ''' Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As DateTime)
            _ModifyDt = value
        End Set
    End Property

End Class
