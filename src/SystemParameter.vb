' Represents one system parameter row as a WCF data contract, with every property a pass-through
' to its backing field. A parameter can carry an optional integer, decimal and character value, an
' optional PairMin/PairMax pair, and insert and modify audit columns. SystemParameterConvertor
' copies rows into these objects and back again. On the way back it tests the inherited isNew and
' isChanged flags to decide whether to add or update a row and whether to restamp InsertDt and
' ModifyDt.
Imports TALMEBEX.Services.Base.BusinessObjects

<Runtime.Serialization.DataContractAttribute()>
Public Class SystemParameter
    Inherits WICBusinessObject

#Region " Private Fields "
    ''' <summary>
    ''' Serves as the key when the convertor looks up the matching dataset row with FindByID, so two
    ''' objects sharing an ID write to the same row.
    ''' </summary>
    Private _ID As Guid
    Private _Name As String
    ''' <summary>
    ''' An empty value here is written back as a DB null, and the same holds for DecimalValue,
    ''' PairMax and PairMin.
    ''' </summary>
    Private _IntegerValue As Nullable(Of Integer)
    Private _DecimalValue As Nullable(Of Decimal)
    ''' <summary>
    ''' When writing back, both Nothing and an empty string become a DB null, so an empty
    ''' CharacterValue comes back as Nothing on the next load; Description behaves the same way.
    ''' </summary>
    Private _CharacterValue As String
    Private _PairMax As Nullable(Of Decimal)
    Private _PairMin As Nullable(Of Decimal)
    Private _Description As String
    Private _CanEditIn As Boolean
    ''' <summary>
    ''' Loaded as String.Empty rather than Nothing when the column is null, and written back as null
    ''' when it is empty.
    ''' </summary>
    Private _ParameterTypeCd As String
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' Overwritten with the current UTC time when a new object is written to the dataset; otherwise
    ''' the loaded value is kept.
    ''' </summary>
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    ''' <summary>
    ''' Restamped with the current UTC time whenever the object is new or changed at write time.
    ''' </summary>
    Private _ModifyDt As DateTime
#End Region

#Region " Properties "

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property IntegerValue() As Nullable(Of Integer)
        Get
            Return _IntegerValue
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _IntegerValue = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property DecimalValue() As Nullable(Of Decimal)
        Get
            Return _DecimalValue
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _DecimalValue = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property CharacterValue() As String
        Get
            Return _CharacterValue
        End Get
        Set(ByVal value As String)
            _CharacterValue = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property PairMax() As Nullable(Of Decimal)
        Get
            Return _PairMax
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _PairMax = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property PairMin() As Nullable(Of Decimal)
        Get
            Return _PairMin
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _PairMin = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property CanEditIn() As Boolean
        Get
            Return _CanEditIn
        End Get
        Set(ByVal value As Boolean)
            _CanEditIn = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property ParameterTypeCd() As String
        Get
            Return _ParameterTypeCd
        End Get
        Set(ByVal value As String)
            _ParameterTypeCd = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As DateTime)
            _InsertDt = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            _ModifyStfpID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As DateTime)
            _ModifyDt = value
        End Set
    End Property
#End Region

End Class
