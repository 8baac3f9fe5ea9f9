' Holds one captured signature for WCF transfer, and SignatureCaptureConvertor copies its fields
' to and from SignatureImage rows. Each property is a plain overridable DataMember accessor. All
' conversion rules, such as empty values becoming database nulls, are applied in the convertor,
' not here.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class SignatureImage
    Inherits WICBusinessObject

    Private _ID As Guid
    Private _BFam_ID As Guid
    ''' <summary>
    ''' The byte array is stored and returned by reference, so changing the array after assignment
    ''' changes the image this object holds. The convertor writes Nothing as a null column.
    ''' </summary>
    Private _CapturedImage As Byte()
    ''' <summary>
    ''' Although this field is nullable, the convertor loads a null column as Guid.Empty and saves
    ''' both Nothing and Guid.Empty as null, so either value means unset.
    ''' </summary>
    Private _SPP_ID As Nullable(Of Guid)
    Private _UserText As String
    Private _NoSignatureReasonCd As String
    Private _PersonType As String
    Private _InsertStfpId As Guid
    ''' <summary>
    ''' For an object flagged new, the convertor ignores this value and writes the current UTC time
    ''' to the row.
    ''' </summary>
    Private _InsertDt As DateTime
    ''' <summary>
    ''' CaptureDt keeps its offset as a DateTimeOffset. The convertor maps only CaptureDt, so
    ''' CaptureDtAsSaved and CaptureDtDate travel through the data contract alone.
    ''' </summary>
    Private _CaptureDt, _CaptureDtAsSaved As Nullable(Of DateTimeOffset)
    Private _CaptureDtDate As Nullable(Of DateTime)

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
    Public Overridable Property BFam_ID() As Guid
        Get
            Return _BFam_ID
        End Get
        Set(ByVal value As Guid)
            _BFam_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property CapturedImage() As Byte()
        Get
            Return _CapturedImage
        End Get
        Set(ByVal value As Byte())
            _CapturedImage = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SPP_ID() As Nullable(Of Guid)
        Get
            Return _SPP_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _SPP_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property UserText() As String
        Get
            Return _UserText
        End Get
        Set(ByVal value As String)
            _UserText = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property NoSignatureReasonCd() As String
        Get
            Return _NoSignatureReasonCd
        End Get
        Set(ByVal value As String)
            _NoSignatureReasonCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property PersonType() As String
        Get
            Return _PersonType
        End Get
        Set(ByVal value As String)
            _PersonType = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpId() As Guid
        Get
            Return _InsertStfpId
        End Get
        Set(ByVal value As Guid)
            _InsertStfpId = value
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
    Public Overridable Property CaptureDt() As Nullable(Of DateTimeOffset)
        Get
            Return _CaptureDt
        End Get
        Set(ByVal value As Nullable(Of DateTimeOffset))
            _CaptureDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property CaptureDtAsSaved() As Nullable(Of DateTimeOffset)
        Get
            Return _CaptureDtAsSaved
        End Get
        Set(ByVal value As Nullable(Of DateTimeOffset))
            _CaptureDtAsSaved = value
        End Set
    End Property

    ''' <summary>
    ''' CaptureDtDate is a DateTime without an offset, so it cannot hold the offset that CaptureDt
    ''' carries.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CaptureDtDate() As Nullable(Of DateTime)
        Get
            Return _CaptureDtDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            _CaptureDtDate = value
        End Set
    End Property

End Class
