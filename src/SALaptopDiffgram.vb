' Data contract for one stored dataset payload. It holds the raw bytes together with the dataset's
' name and version, a machine name, and insert, update and processed times.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class SALaptopDiffgram
    Inherits WICBusinessObject
#Region ""
    <DataMember()> _
    Public Overridable Property ID As Guid

    <DataMember()> _
    Public Overridable Property DatasetNm As String

    <DataMember()> _
    Public Overridable Property DatasetVersion As String

    ''' <summary>
    ''' The payload is held as plain bytes, and nothing in this class reads or checks its contents.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property Diffgram As Byte()

    <DataMember()> _
    Public Overridable Property LaptopMachNm As String

    <DataMember()> _
    Public Overridable Property InsertDt As DateTime

    ''' <summary>
    ''' Nullable, so a record may have no processed time. InsertDt and UpdateDt always hold a value,
    ''' which defaults to DateTime.MinValue.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ProcessedDt As Nullable(Of DateTime)

    <DataMember()> _
    Public Overridable Property UpdateDt As DateTime

    <DataMember()> _
    Public Overridable Property FFIDGrouping As Nullable(Of Integer)

    <DataMember()> _
    Public Overridable Property LS_ID As Nullable(Of Guid)

#End Region
End Class
