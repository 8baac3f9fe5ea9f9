' Data contract for one EBT message type code row: its ID, code, description, two flags, display
' order and status. Properties are plain wrappers with no validation, and all seven carry
' DataMember, including Status, which sits outside the properties region.
' EBTMessageTypesReadOnlyConvertor copies each store row into one of these.
Imports System.Runtime.Serialization

Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> _
Public Class EBTMessageTypeCode
    Inherits WICBusinessObject

#Region "Variables"

    Private _ID As System.Guid
    Private _EBTMessageTypeCd As String
    Private _EBTMessageTypeDc As String
    ''' <summary>
    ''' Both flags are False on a new instance until set from the store row.
    ''' </summary>
    Private _MessageQueryIn As Boolean
    Private _MessageResendIn As Boolean
    ''' <summary>
    ''' Int16, so display order values range from -32768 to 32767; the convertor copies the stored
    ''' value without checks.
    ''' </summary>
    Private _DisplaySeqNr As System.Int16
    Private _Status As String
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
    Public Overridable Property EBTMessageTypeCd() As String
        Get
            Return _EBTMessageTypeCd
        End Get
        Set(ByVal Value As String)
            _EBTMessageTypeCd = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EBTMessageTypeDc() As String
        Get
            Return _EBTMessageTypeDc
        End Get
        Set(ByVal Value As String)
            _EBTMessageTypeDc = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MessageQueryIn() As Boolean
        Get
            Return _MessageQueryIn
        End Get
        Set(ByVal Value As Boolean)
            _MessageQueryIn = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MessageResendIn() As Boolean
        Get
            Return _MessageResendIn
        End Get
        Set(ByVal Value As Boolean)
            _MessageResendIn = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DisplaySeqNr() As System.Int16
        Get
            Return _DisplaySeqNr
        End Get
        Set(ByVal Value As System.Int16)
            _DisplaySeqNr = Value

        End Set
    End Property

#End Region
    <DataMember()> _
     Public Overridable Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal Value As String)
            _Status = Value

        End Set
    End Property


End Class
