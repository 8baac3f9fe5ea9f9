' Defines two serializable data shapes: a unit record with scope flags, a display position and a
' single name/value parameter, and a permission grid that can link a unit to a role. Both derive
' from WICBusinessObject and hold only auto-implemented properties, so they carry state but no
' behaviour. Every property has DataMember inside a DataContract class, so DataContractSerializer
' writes and reads each one, and any property added without the attribute is left out of the
' serialized form. Unit_ID and Role_ID in UnitPermission are nullable, so a permission row can
' exist without either link set.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class Unit
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID() As Guid

    <DataMember()> _
    Public Overridable Property Name() As String

    <DataMember()> _
    Public Overridable Property BusinessServiceCd() As String

    <DataMember()> _
    Public Overridable Property TodayIn() As Boolean

    <DataMember()> _
    Public Overridable Property DisconnectedIn() As Boolean

    <DataMember()> _
    Public Overridable Property TaskIn() As Boolean

    ''' <summary>
    ''' Unlike the three plain Boolean flags above, StateIn, LAIn and ClinicIn are nullable, so each
    ''' can be True, False or Nothing, and callers must handle Nothing separately instead of reading
    ''' it as False.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property StateIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property LAIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property ClinicIn() As Nullable(Of Boolean)

    ''' <summary>
    ''' As a Byte this sequence number only holds 0 through 255, and converting a larger number such
    ''' as 300 into it raises an OverflowException.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property DisplaySeqNr() As Byte

    <DataMember()> _
    Public Overridable Property ParameterName() As String

    <DataMember()> _
    Public Overridable Property ParameterValue() As String

    ''' <summary>
    ''' Unit keeps only insertion audit fields, while UnitPermission below also keeps modification
    ''' fields.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As Date

End Class

<DataContract()> _
Public Class UnitPermission
    Inherits WICBusinessObject
    
    <DataMember()> _
    Public Overridable Property ID() As Guid

    <DataMember()> _
    Public Overridable Property Unit_ID() As Nullable(Of Guid)

    <DataMember()> _
    Public Overridable Property Role_ID() As Nullable(Of Guid)

    ''' <summary>
    ''' The permission flags form a grid of three scopes (State, LA, Clinic) by seven actions (New,
    ''' Edit, EditToday, Delete, DeleteToday, View, Execute), giving 21 nullable flags, and any of
    ''' them can be left as Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property StateNewIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property StateEditIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property StateEditTodayIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property StateDeleteIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property StateDeleteTodayIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property StateViewIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property StateExecuteIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property LANewIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property LAEditIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property LAEditTodayIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property LADeleteIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property LADeleteTodayIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property LAViewIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property LAExecuteIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property ClinicNewIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property ClinicEditIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property ClinicEditTodayIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property ClinicDeleteIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property ClinicDeleteTodayIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property ClinicViewIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property ClinicExecuteIn() As Nullable(Of Boolean)

    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As Date

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid

    <DataMember()> _
    Public Overridable Property ModifyDt() As Date

End Class
