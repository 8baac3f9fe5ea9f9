' Data contract for one response recorded against an EBT message log, holding its IDs, resend and
' disposition times, codes, response XML and insert audit data. Every property is a plain
' read-write wrapper over its field with no checks, and every one is serialized.
' EBTMessageLogReadOnlyConvertor creates these from EBTMessageLogResponseEntity rows and adds them
' to a log copy's response list.
Imports System.Runtime.Serialization

Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> _
Public Class EBTMessageLogResponse
    Inherits WICBusinessObject

#Region "Variables"

    Private _ID As System.Guid
    Private _EBTML_ID As System.Guid
    ''' <summary>
    ''' ResendDt is the only nullable time here, so Nothing means no resend value was stored, while
    ''' DispositionDt always holds a DateTimeOffset.
    ''' </summary>
    Private _ResendDt As System.Nullable(Of DateTimeOffset)
    Private _DispositionDt As DateTimeOffset


    Private _EBTMessageResponseContentsXML As String
    Private _DispositionCd As String
    Private _EBTHostReturnCd As String
    Private _InsertStfpID As System.Guid
    ''' <summary>
    ''' InsertDt is a DateTime with no offset, unlike the two DateTimeOffset fields, so no time zone
    ''' travels with it.
    ''' </summary>
    Private _InsertDt As DateTime
#End Region

#Region "Public Properties"
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As System.Guid)
            _ID = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EBTML_ID() As System.Guid
        Get
            Return _EBTML_ID
        End Get
        Set(ByVal Value As System.Guid)
            _EBTML_ID = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ResendDt() As System.Nullable(Of DateTimeOffset)
        Get
            Return _ResendDt
        End Get
        Set(ByVal Value As System.Nullable(Of DateTimeOffset))
            _ResendDt = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DispositionDt() As DateTimeOffset
        Get
            Return _DispositionDt
        End Get
        Set(ByVal Value As DateTimeOffset)
            _DispositionDt = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DispositionCd() As String
        Get
            Return _DispositionCd
        End Get
        Set(ByVal Value As String)
            _DispositionCd = Value

        End Set
    End Property

    ''' <summary>
    ''' When filled by the convertor, this and EBTMessageResponseContentsXML hold String.Empty
    ''' rather than Nothing for blank stored values; the setters themselves accept Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property EBTHostReturnCd() As String
        Get
            Return _EBTHostReturnCd
        End Get
        Set(ByVal Value As String)
            _EBTHostReturnCd = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As System.Guid)
            _InsertStfpID = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal Value As DateTime)
            _InsertDt = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EBTMessageResponseContentsXML() As String
        Get
            Return _EBTMessageResponseContentsXML
        End Get
        Set(ByVal Value As String)
            _EBTMessageResponseContentsXML = Value

        End Set
    End Property

#End Region
End Class
