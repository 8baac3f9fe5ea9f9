' Carries three kinds of records, food rules, participant profiles and product categories, across
' a service boundary in one serializable object, together with a session Guid and an exception
' slot. Each kind has a pair of lists: one for current records and one for records marked as
' deleted, so a receiver can tell removals apart from records that are simply absent. Every
' property is a DataMember, so DataContractSerializer sends all eight. Nothing here links the
' lists to each other or checks what they contain.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()>
Public Class FoodRulesDatasetEntity


    ' ** Private Member Variables
    Private _entityException As Exception
    ''' <summary>
    ''' Guid is a structure, so this field can never be Nothing; an entity nobody stamped still
    ''' carries a Guid value.
    ''' </summary>
    Private _sessionID As Guid
    ''' <summary>
    ''' The list fields start as new empty lists, so a freshly built entity can be filled with Add
    ''' without a Nothing check. DataContractSerializer does not run field initializers when it
    ''' deserializes, so on the receiving side each list is whatever the message carried.
    ''' </summary>
    Private _FoodRuleList As ServiceList(Of FoodRule) = New ServiceList(Of FoodRule)
    Private _FoodRuleDeletedList As ServiceList(Of FoodRule) = New ServiceList(Of FoodRule)
    Private _ParticipantProfileList As ServiceList(Of ParticipantProfile) = New ServiceList(Of ParticipantProfile)
    Private _ParticipantProfileDeletedList As ServiceList(Of ParticipantProfile) = New ServiceList(Of ParticipantProfile)
    Private _ProductCategoryList As ServiceList(Of ProductCategory) = New ServiceList(Of ProductCategory)
    Private _ProductCategoryDeletedList As ServiceList(Of ProductCategory) = New ServiceList(Of ProductCategory)

    ' ** Public Properties

    <DataMember()> _
    Public Overridable Property EntityException() As Exception
        Get
            Return _entityException
        End Get
        Set(ByVal value As Exception)
            _entityException = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal value As Guid)
            _sessionID = value
        End Set
    End Property
    ' ** FoodRule
    <DataMember()> _
    Public Overridable Property FoodRuleList() As ServiceList(Of FoodRule)
        Get
            Return _FoodRuleList
        End Get
        Set(ByVal value As ServiceList(Of FoodRule))
            ' The setter accepts Nothing, which replaces the empty default list, so readers of any
            ' list property cannot assume it is non-null after a set.
            _FoodRuleList = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FoodRuleDeletedList() As ServiceList(Of FoodRule)
        Get
            Return _FoodRuleDeletedList
        End Get
        Set(ByVal value As ServiceList(Of FoodRule))
            _FoodRuleDeletedList = value
        End Set
    End Property
    ' ** ParticipantProfile
    <DataMember()> _
    Public Overridable Property ParticipantProfileList() As ServiceList(Of ParticipantProfile)
        Get
            Return _ParticipantProfileList
        End Get
        Set(ByVal value As ServiceList(Of ParticipantProfile))
            _ParticipantProfileList = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property ParticipantProfileDeletedList() As ServiceList(Of ParticipantProfile)
        Get
            Return _ParticipantProfileDeletedList
        End Get
        Set(ByVal value As ServiceList(Of ParticipantProfile))
            _ParticipantProfileDeletedList = value
        End Set
    End Property
    ' ** ProductCategory
    <DataMember()> _
    Public Overridable Property ProductCategoryList() As ServiceList(Of ProductCategory)
        Get
            Return _ProductCategoryList
        End Get
        Set(ByVal value As ServiceList(Of ProductCategory))
            _ProductCategoryList = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property ProductCategoryDeletedList() As ServiceList(Of ProductCategory)
        Get
            Return _ProductCategoryDeletedList
        End Get
        Set(ByVal value As ServiceList(Of ProductCategory))
            _ProductCategoryDeletedList = value
        End Set
    End Property

End Class
