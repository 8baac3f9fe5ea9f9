' Data-contract business object for one link between a food rule and a participant profile, held
' as FDR_ID and PPro_ID, with a status and insert audit fields. FoodRuleConvertor fills it from
' FoodRulePartProfile rows and writes it back to them, using the new and changed flags it inherits
' from WICBusinessObject.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' Each of the six properties carries DataMember, so all of them take part in data-contract
''' serialization.
''' </summary>
<DataContract()>
Public Class FoodRulePartProfile
    Inherits WICBusinessObject

    Private _ID As Guid
    Private _FDR_ID As Guid
    Private _PPro_ID As Guid
    ''' <summary>
    ''' Copied as-is between object and row; no values are checked here.
    ''' </summary>
    Private _Status As String
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime

    Public Sub New

    End Sub

    <DataMember()>
    Public Overridable Property ID() As Guid
      Get
        Return _ID
      End Get
      Set(ByVal value As Guid)
        _ID = value
      End Set
    End Property
    <DataMember()>
    Public Overridable Property FDR_ID() As Guid
      Get
        Return _FDR_ID
      End Get
      Set(ByVal value As Guid)
        _FDR_ID = value
      End Set
    End Property
    <DataMember()>
    Public Overridable Property PPro_ID() As Guid
      Get
        Return _PPro_ID
      End Get
      Set(ByVal value As Guid)
        _PPro_ID = value
      End Set
    End Property
    <DataMember()>
    Public Overridable Property Status() As String
      Get
        Return _Status
      End Get
      Set(ByVal value As String)
        _Status = value
      End Set
    End Property
    <DataMember()>
    Public Overridable Property InsertStfpID() As Guid
      Get
        Return _InsertStfpID
      End Get
      Set(ByVal value As Guid)
        _InsertStfpID = value
      End Set
    End Property
    <DataMember()>
    Public Overridable Property InsertDt() As DateTime
      Get
        Return _InsertDt
      End Get
      Set(ByVal value As DateTime)
        _InsertDt = value
      End Set
    End Property
End Class
