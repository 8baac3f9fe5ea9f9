' Serializable food rule with a name, three decimal constraint numbers, a status and insert and
' modify audit stamps, inheriting WICBusinessObject. It owns two child collections, FoodRuleProd
' and FoodRulePartProfile items. Each is paired with a deleted list of the same type, the same
' main-and-deleted pairing that ErrorMessageConvertor turns into row updates and row deletions for
' error messages. The class only stores these values and lists; it runs no checks and never moves
' items between a main list and its deleted list.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

#Region "Entity"
<DataContract()> _
Public Class FoodRule
    Inherits WICBusinessObject

    Private _ID As Guid
    Private _Name As String
    ''' <summary>
    ''' The setters accept any Decimal, negatives included. No order between MaxConstraintNr,
    ''' Partial2ConstraintNr and Partial1ConstraintNr is checked here.
    ''' </summary>
    Private _MaxConstraintNr As Decimal
    Private _Partial2ConstraintNr As Decimal
    Private _Partial1ConstraintNr As Decimal
    ''' <summary>
    ''' Free-form text; this class enforces no set of allowed values.
    ''' </summary>
    Private _Status As String
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime

    ''' <summary>
    ''' All four child lists are created with the rule, so children can be added at once without
    ''' first assigning a list.
    ''' </summary>
    Private _FoodRuleProdList As New ServiceList(Of FoodRuleProd)
    ''' <summary>
    ''' Independent of FoodRuleProdList: putting an item here does not take it out of the main list,
    ''' so a caller removing a product must update both lists.
    ''' </summary>
    Private _FoodRuleProdDeletedList As New ServiceList(Of FoodRuleProd)
    Private _FoodRulePartProfileList As New ServiceList(Of FoodRulePartProfile)
    Private _FoodRulePartProfileDeletedList As New ServiceList(Of FoodRulePartProfile)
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
    Public Overridable Property MaxConstraintNr() As Decimal
        Get
            Return _MaxConstraintNr
        End Get
        Set(ByVal value As Decimal)
            _MaxConstraintNr = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Partial2ConstraintNr() As Decimal
        Get
            Return _Partial2ConstraintNr
        End Get
        Set(ByVal value As Decimal)
            _Partial2ConstraintNr = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Partial1ConstraintNr() As Decimal
        Get
            Return _Partial1ConstraintNr
        End Get
        Set(ByVal value As Decimal)
            _Partial1ConstraintNr = value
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
    <DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As DateTime)
            _ModifyDt = value
        End Set
    End Property

    ''' <summary>
    ''' The setter swaps in the given list whole, including Nothing; after that, adding through the
    ''' getter throws.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FoodRuleProdList() As ServiceList(Of FoodRuleProd)
        Get
            Return _FoodRuleProdList
        End Get
        Set(value As ServiceList(Of FoodRuleProd))
            _FoodRuleProdList = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FoodRuleProdDeletedList() As ServiceList(Of FoodRuleProd)
        Get
            Return _FoodRuleProdDeletedList
        End Get
        Set(value As ServiceList(Of FoodRuleProd))
            _FoodRuleProdDeletedList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FoodRulePartProfileList() As ServiceList(Of FoodRulePartProfile)
        Get
            Return _FoodRulePartProfileList
        End Get
        Set(value As ServiceList(Of FoodRulePartProfile))
            _FoodRulePartProfileList = value
        End Set
    End Property
    ''' <summary>
    ''' Same pairing as the product lists: the main list and this deleted list are kept apart, and
    ''' nothing here reconciles them.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FoodRulePartProfileDeletedList() As ServiceList(Of FoodRulePartProfile)
        Get
            Return _FoodRulePartProfileDeletedList
        End Get
        Set(value As ServiceList(Of FoodRulePartProfile))
            _FoodRulePartProfileDeletedList = value
        End Set
    End Property

End Class

#End Region
