' Data-contract business object for one product attached to a food rule. It is linked by FDR_ID
' and Prod_ID and holds a decimal NutritionalEqNr plus insert audit fields. FoodRuleConvertor
' copies it to and from FoodRuleProd rows and stamps InsertDt only for objects flagged new.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' Each of the six properties carries DataMember, so all of them take part in data-contract
''' serialization.
''' </summary>
<DataContract()> _
Public Class FoodRuleProd
  Inherits WICBusinessObject

  Private _ID As Guid
  Private _FDR_ID As Guid
  Private _Prod_ID As Guid
  ''' <summary>
  ''' Stored as a Decimal and copied unchanged between object and row, so fractional values survive
  ''' the round trip.
  ''' </summary>
  Private _NutritionalEqNr As Decimal
  Private _InsertStfpID As Guid
  Private _InsertDt As DateTime

  Public Sub New()

  End Sub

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
  Public Overridable Property FDR_ID() As Guid
    Get
      Return _FDR_ID
    End Get
    Set(ByVal value As Guid)
      _FDR_ID = value
    End Set
  End Property
  <DataMember()> _
  Public Overridable Property Prod_ID() As Guid
    Get
      Return _Prod_ID
    End Get
    Set(ByVal value As Guid)
      _Prod_ID = value
    End Set
  End Property
  <DataMember()> _
  Public Overridable Property NutritionalEqNr() As Decimal
    Get
      Return _NutritionalEqNr
    End Get
    Set(ByVal value As Decimal)
      _NutritionalEqNr = value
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
