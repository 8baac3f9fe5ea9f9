' Flattened, serializable view of one message log that also carries response details: disposition
' code, date and text, type description, economic unit number and response XML. The convertor does
' not fill or read it. Its response lists are set up empty when the object is constructed.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class EBTMessageLogReadOnly
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID As Guid
    <DataMember()> _
    Public Overridable Property EMLR_ID As Guid
    <DataMember()> _
    Public Overridable Property Incf_ID As Guid
    <DataMember()> _
    Public Overridable Property EBTMessageTypeCd As String
    <DataMember()> _
    Public Overridable Property EBTMessageDt As DateTimeOffset
    <DataMember()> _
    Public Overridable Property EBTMessageContentsXML As String
    <DataMember()> _
    Public Overridable Property InsertStfpID As Guid
    <DataMember()> _
    Public Overridable Property InsertDt As DateTime

    ''' <summary>
    ''' DataContractSerializer does not run constructors or property initializers while
    ''' deserializing, so after a round trip these lists can be Nothing if the payload omits them.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property EBTMessageLogResponseList() As ServiceList(Of EBTMessageLogResponse) = New ServiceList(Of EBTMessageLogResponse)()

    <DataMember()> _
    Public Overridable Property EBTMessageLogResponseDeletedList() As ServiceList(Of EBTMessageLogResponse) = New ServiceList(Of EBTMessageLogResponse)()

    <DataMember()> _
    Public Overridable Property EconomicUnitNr As Integer
    <DataMember()> _
    Public Overridable Property DispositionText As String
    <DataMember()> _
    Public Overridable Property EBTMessageTypeDc As String
    <DataMember()> _
    Public Overridable Property DispositionDtTm As DateTimeOffset
    <DataMember()> _
    Public Overridable Property DispositionCd As String
    <DataMember()> _
    Public Overridable Property EBTMessageResponseContentsXML As String
End Class
