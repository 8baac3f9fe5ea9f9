' Serializable record for one EBT message. It holds a Guid ID, a Guid Incf_ID, a message type
' code, the message time with its offset, the message body as a string of XML, and insert audit
' stamps. It owns EBTMessageLogResponse items in a current list and a deleted list, so a message
' and its responses travel together in one contract.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContractAttribute()> _
Public Class EBTMessageLog
    Inherits WICBusinessObject

    Private _ID As System.Guid
    Private _Incf_ID As System.Guid
    Private _EBTMessageTypeCd As String
    ''' <summary>
    ''' DateTimeOffset keeps the time with its offset. InsertDt below is a DateTime with none, so
    ''' the two cannot be compared directly without choosing a time zone.
    ''' </summary>
    Private _EBTMessageDt As System.DateTimeOffset
    ''' <summary>
    ''' Stored as plain text: nothing here parses or validates it as XML, so any content is kept
    ''' exactly as given.
    ''' </summary>
    Private _EBTMessageContentsXML As String
    Private _InsertStfpID As System.Guid
    Private _InsertDt As System.DateTime

    ''' <summary>
    ''' Both lists exist from construction. The deleted list holds responses marked for removal,
    ''' kept apart from the current ones.
    ''' </summary>
    Private _EBTMessageLogResponseList As ServiceList(Of EBTMessageLogResponse) = New ServiceList(Of EBTMessageLogResponse)()
    Private _EBTMessageLogResponseDeletedList As ServiceList(Of EBTMessageLogResponse) = New ServiceList(Of EBTMessageLogResponse)()

    <DataMemberAttribute()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return Me._ID
        End Get
        Set(ByVal value As System.Guid)
            Me._ID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property Incf_ID() As System.Guid
        Get
            Return Me._Incf_ID
        End Get
        Set(ByVal value As System.Guid)
            Me._Incf_ID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property EBTMessageTypeCd() As String
        Get
            Return Me._EBTMessageTypeCd
        End Get
        Set(ByVal value As String)
            Me._EBTMessageTypeCd = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property EBTMessageDt() As System.DateTimeOffset
        Get
            Return Me._EBTMessageDt
        End Get
        Set(ByVal value As System.DateTimeOffset)
            Me._EBTMessageDt = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property EBTMessageContentsXML() As String
        Get
            Return Me._EBTMessageContentsXML
        End Get
        Set(ByVal value As String)
            Me._EBTMessageContentsXML = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return Me._InsertStfpID
        End Get
        Set(ByVal value As System.Guid)
            Me._InsertStfpID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return Me._InsertDt
        End Get
        Set(ByVal value As System.DateTime)
            Me._InsertDt = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property EBTMessageLogResponseList() As ServiceList(Of EBTMessageLogResponse)
        Get
            Return Me._EBTMessageLogResponseList
        End Get
        Set(ByVal value As ServiceList(Of EBTMessageLogResponse))
            Me._EBTMessageLogResponseList = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property EBTMessageLogResponseDeletedList() As ServiceList(Of EBTMessageLogResponse)
        Get
            Return Me._EBTMessageLogResponseDeletedList
        End Get
        Set(ByVal value As ServiceList(Of EBTMessageLogResponse))
            Me._EBTMessageLogResponseDeletedList = value
        End Set
    End Property

End Class
