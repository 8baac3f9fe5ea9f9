' One error message definition as a data contract: an ID, a public error code and description,
' optional resolution text, an optional message box type, and the insert staff ID and date. It
' inherits WICBusinessObject, whose isNew and isChanged flags ErrorMessageConvertor reads to
' choose between adding a row and updating one.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects


#Region "Entity"
<DataContract()> _
Public Class ErrorMessage
    Inherits WICBusinessObject

    Private _ID As Guid
    Private _PublicErrorCd As Integer
    Private _PublicErrorDc As String
    ''' <summary>
    ''' The converter writes both Nothing and an empty string as a database null, and reads a null
    ''' back as Nothing. An empty resolution therefore comes back as Nothing.
    ''' </summary>
    Private _Resolution As String
    ''' <summary>
    ''' Nullable so that having no value stays distinct from zero. The converter maps no value to a
    ''' null column in both directions.
    ''' </summary>
    Private _MessageBoxType As Long?
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' For an object whose isNew is set, ErrorMessageConvertor ignores this value and stamps the
    ''' row with the current UTC time instead.
    ''' </summary>
    Private _InsertDt As DateTime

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
    Public Overridable Property PublicErrorCd() As Integer
        Get
            Return _PublicErrorCd
        End Get
        Set(ByVal value As Integer)
            _PublicErrorCd = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property PublicErrorDc() As String
        Get
            Return _PublicErrorDc
        End Get
        Set(ByVal value As String)
            _PublicErrorDc = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Resolution() As String
        Get
            Return _Resolution
        End Get
        Set(ByVal value As String)
            _Resolution = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property MessageBoxType() As Long?
        Get
            Return _MessageBoxType
        End Get
        Set(ByVal value As Long?)
            _MessageBoxType = value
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


#End Region
