' A serializable message record with a title, a body, audit stamps, and a start and end time, each
' time kept as three separate values. The start fields are non-nullable while the end fields are
' nullable, so a message always has some start value but may have no end. Every property only
' stores and returns its field, so no rule ties the end to the start.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization


<DataContract()> _
Public Class BroadcastMessage
    Inherits WICBusinessObject 
    
#Region " Member Variables "
    Private _ID As Guid 
    ''' <summary>
    ''' Title and body are plain strings with no length or content check, and either may be Nothing.
    ''' </summary>
    Private _Title As String 
    Private _Body As String 
    ''' <summary>
    ''' The audit stamps are non-nullable, so unset ones read as Guid.Empty and Date.MinValue.
    ''' </summary>
    Private _InsertStfpID As Guid 
    Private _InsertDt As Date 
    Private _ModifyStfpID As Guid 
    Private _ModifyDt As Date 
    ''' <summary>
    ''' The three start fields are independent, so setting StartDtTm leaves StartDtTmAsSaved and
    ''' StartDtTmDate unchanged. An unset start reads as DateTimeOffset.MinValue, not Nothing.
    ''' </summary>
    Private _StartDtTm As DateTimeOffset
    Private _StartDtTmAsSaved As DateTimeOffset
    ''' <summary>
    ''' A DateTime with no offset, so it can disagree with StartDtTm when that carries a non-local
    ''' offset.
    ''' </summary>
    Private _StartDtTmDate As DateTime
    ''' <summary>
    ''' Nothing means no end value is set. In VB, comparing a Nothing EndDtTm with a date yields
    ''' Nothing, which an If treats as False, so test HasValue before comparing.
    ''' </summary>
    Private _EndDtTm As DateTimeOffset?
    ''' <summary>
    ''' Set separately from EndDtTm; one can be Nothing while the other holds a value.
    ''' </summary>
    Private _EndDtTmAsSaved As DateTimeOffset?
    ''' <summary>
    ''' Nullable like the other end fields, so reading Value when it is Nothing throws
    ''' InvalidOperationException.
    ''' </summary>
    Private _EndDtTmDate As DateTime?
#End Region

#Region " Properties "

	<DataMember()> _
    Public Overridable Property ID() As Guid 
        Get
            Return _ID
        End Get
        Set(ByVal Value As Guid)
            _ID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Title() As String 
        Get
            Return _Title
        End Get
        Set(ByVal Value As String)
            _Title = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Body() As String 
        Get
            Return _Body
        End Get
        Set(ByVal Value As String)
            _Body = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid 
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As Guid)
            _InsertStfpID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As Date 
        Get
            Return _InsertDt
        End Get
        Set(ByVal Value As Date)
            _InsertDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid 
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal Value As Guid)
            _ModifyStfpID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyDt() As Date 
        Get
            Return _ModifyDt
        End Get
        Set(ByVal Value As Date)
            _ModifyDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StartDtTm() As DateTimeOffset
        Get
            Return _StartDtTm
        End Get
        Set(ByVal Value As DateTimeOffset)
            _StartDtTm = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StartDtTmAsSaved() As DateTimeOffset
        Get
            Return _StartDtTmAsSaved
        End Get
        Set(ByVal Value As DateTimeOffset)
            _StartDtTmAsSaved = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StartDtTmDate() As DateTime
        Get
            Return _StartDtTmDate
        End Get
        Set(ByVal Value As DateTime)
            _StartDtTmDate = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EndDtTm() As DateTimeOffset?
        Get
            Return _EndDtTm
        End Get
        Set(ByVal Value As DateTimeOffset?)
            _EndDtTm = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EndDtTmAsSaved() As DateTimeOffset?
        Get
            Return _EndDtTmAsSaved
        End Get
        Set(ByVal Value As DateTimeOffset?)
            _EndDtTmAsSaved = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EndDtTmDate() As DateTime?
        Get
            Return _EndDtTmDate
        End Get
        Set(ByVal Value As DateTime?)
            _EndDtTmDate = Value
        End Set
    End Property

#End Region

End Class
