' Holds one stored diffgram as a serializable record: a dataset name and version, the diffgram
' bytes, a laptop machine name, several optional grouping and ID values, and insert, processed and
' update dates. The types show which fields may be missing: the Guid?, Integer?, Short? and Date?
' members can be Nothing, while ID, InsertDt and UpdateDt always carry a value.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()>
Public Class LaptopDiffgram
    Inherits WICBusinessObject
    ' ** Private Member Variables
    Private _ID As Guid
    Private _DatasetNm As String
    Private _DatasetVersion As String
    ''' <summary>
    ''' Byte() is an array reference, so the property hands out and takes in the array itself;
    ''' changing its elements through a caller's reference changes what this record holds, and
    ''' Nothing means no payload.
    ''' </summary>
    Private _Diffgram As Byte()
    Private _LaptopMachNm As String
    Private _FFIDGrouping As Integer?
    ''' <summary>
    ''' LS_ID is Guid?, unlike ID, so it may be Nothing.
    ''' </summary>
    Private _LS_ID As Guid?
    Private _InsertDt As Date
    ''' <summary>
    ''' ProcessedDt is nullable while InsertDt and UpdateDt are not, so Nothing here is the only way
    ''' the record can show no processed date; an unset InsertDt or UpdateDt reads as Date.MinValue.
    ''' </summary>
    Private _ProcessedDt As Date?
    Private _UpdateDt As Date
    Private _Description As String
    ''' <summary>
    ''' Short? and Integer? keep a missing ID apart from a stored 0.
    ''' </summary>
    Private _FFLocalAgencyID As Short?
    Private _FFClinicID As Integer?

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
    Public Overridable Property DatasetNm() As String
        Get
            Return _DatasetNm
        End Get
        Set(ByVal value As String)
            _DatasetNm = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property DatasetVersion() As String
        Get
            Return _DatasetVersion
        End Get
        Set(ByVal value As String)
            _DatasetVersion = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Diffgram() As Byte()
        Get
            Return _Diffgram
        End Get
        Set(ByVal value As Byte())
            _Diffgram = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property LaptopMachNm() As String
        Get
            Return _LaptopMachNm
        End Get
        Set(ByVal value As String)
            _LaptopMachNm = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FFIDGrouping() As Integer?
        Get
            Return _FFIDGrouping
        End Get
        Set(ByVal value As Integer?)
            _FFIDGrouping = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property LS_ID() As Guid?
        Get
            Return _LS_ID
        End Get
        Set(ByVal value As Guid?)
            _LS_ID = value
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
    Public Overridable Property ProcessedDt() As Date?
        Get
            Return _ProcessedDt
        End Get
        Set(ByVal value As Date?)
            _ProcessedDt = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property UpdateDt() As Date
        Get
            Return _UpdateDt
        End Get
        Set(ByVal value As Date)
            _UpdateDt = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FFLocalAgencyID() As Short?
        Get
            Return _FFLocalAgencyID
        End Get
        Set(ByVal value As Short?)
            _FFLocalAgencyID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FFClinicID() As Integer?
        Get
            Return _FFClinicID
        End Get
        Set(ByVal value As Integer?)
            _FFClinicID = value
        End Set
    End Property


End Class
