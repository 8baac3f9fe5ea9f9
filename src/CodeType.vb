' Serializable record for a code type that owns its Code items. It holds a Guid ID, short and long
' descriptions, a CanEditCd string and insert audit stamps, plus CodeList for current codes and
' CodeDeletedList for removed ones. Each Code in turn owns its foreign-language entries, so
' serializing a CodeType carries codes and their language entries together.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContractAttribute()> _
Public Class CodeType
    Inherits WICBusinessObject

    Private _ID As System.Guid
    Private _ShortDc As String
    Private _LongDc As String
    ''' <summary>
    ''' A string, not the Boolean CanEditIn that Code uses. The setter enforces no particular
    ''' values.
    ''' </summary>
    Private _CanEditCd As String
    Private _InsertStfpID As System.Guid
    ''' <summary>
    ''' Only insert stamps exist here. Unlike Code, this record has no modify stamp.
    ''' </summary>
    Private _InsertDt As System.DateTime

    ''' <summary>
    ''' The lists exist from construction, so codes can be added right away. Replacing one through
    ''' its setter swaps the whole list object.
    ''' </summary>
    Private _CodeList As ServiceList(Of Code) = New ServiceList(Of Code)()
    Private _CodeDeletedList As ServiceList(Of Code) = New ServiceList(Of Code)()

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
    Public Overridable Property ShortDc() As String
        Get
            Return Me._ShortDc
        End Get
        Set(ByVal value As String)
            Me._ShortDc = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property LongDc() As String
        Get
            Return Me._LongDc
        End Get
        Set(ByVal value As String)
            Me._LongDc = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property CanEditCd() As String
        Get
            Return Me._CanEditCd
        End Get
        Set(ByVal value As String)
            Me._CanEditCd = value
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
    Public Overridable Property CodeList() As ServiceList(Of Code)
        Get
            Return Me._CodeList
        End Get
        Set(ByVal value As ServiceList(Of Code))
            Me._CodeList = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property CodeDeletedList() As ServiceList(Of Code)
        Get
            Return Me._CodeDeletedList
        End Get
        Set(ByVal value As ServiceList(Of Code))
            Me._CodeDeletedList = value
        End Set
    End Property

End Class
