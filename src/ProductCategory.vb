' Data contract for a product category, holding its identifiers, its name and two numeric codes,
' and inheriting from WICBusinessObject.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class ProductCategory
    Inherits WICBusinessObject
#Region " class properties "

    <DataMember()> _
    Public Overridable Property ID As Guid

    <DataMember()> _
    Public Overridable Property FC_ID As Guid

    <DataMember()> _
    Public Overridable Property Name As String

    <DataMember()> _
    Public Overridable Property SubCategoryNr As Short

    ''' <summary>
    ''' As a Byte, CategoryNr spans 0 to 255, while SubCategoryNr, a Short, spans -32768 to 32767.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CategoryNr As Byte

#End Region


End Class
