' Serializable record for one code held in CodeType's CodeList. It holds its own Guid, the Guid
' CT_ID, the assigned code text, an optional display sequence, an edit flag, a long description, a
' status, and insert and modify audit stamps. It also owns its CodeForeignLanguage entries as a
' current list plus a deleted list, so serializing a Code carries its language entries with it.
' Every setter stores its value unchecked.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContractAttribute()> _
Public Class Code
    Inherits WICBusinessObject

    Private _ID As System.Guid
    Private _CT_ID As System.Guid
    Private _AssignedCd As String
    ''' <summary>
    ''' A Nullable Short: no value means no sequence was given, and a set value is limited to -32768
    ''' through 32767.
    ''' </summary>
    Private _DisplaySeqNr As Nullable(Of Short)
    ''' <summary>
    ''' A Boolean here, while CodeType keeps CanEditCd as a string, so the two cannot be copied into
    ''' each other without a conversion.
    ''' </summary>
    Private _CanEditIn As Boolean
    ''' <summary>
    ''' The description held on the code itself. Per-language text is kept in CodeForeignLanguage
    ''' items, each with its own LongDC and OutputLanguageCd.
    ''' </summary>
    Private _LongDc As String
    Private _Status As String
    Private _InsertStfpID As System.Guid
    Private _InsertDt As System.DateTime
    Private _ModifyStfpID As System.Guid
    Private _ModifyDt As System.DateTime

    ''' <summary>
    ''' Initialized on construction so entries can be added directly. The deleted list holds entries
    ''' marked for removal and is kept apart from the current list.
    ''' </summary>
    Private _CodeForeignLanguageList As ServiceList(Of CodeForeignLanguage) = New ServiceList(Of CodeForeignLanguage)()
    Private _CodeForeignLanguageDeletedList As ServiceList(Of CodeForeignLanguage) = New ServiceList(Of CodeForeignLanguage)()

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
    Public Overridable Property CT_ID() As System.Guid
        Get
            Return Me._CT_ID
        End Get
        Set(ByVal value As System.Guid)
            Me._CT_ID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property AssignedCd() As String
        Get
            Return Me._AssignedCd
        End Get
        Set(ByVal value As String)
            Me._AssignedCd = value
        End Set
    End Property

    ''' <summary>
    ''' Reading this returns a Nullable, so callers must test HasValue before using the number;
    ''' reading Value on an empty one throws.
    ''' </summary>
    <DataMemberAttribute()> _
    Public Overridable Property DisplaySeqNr() As Nullable(Of Short)
        Get
            Return Me._DisplaySeqNr
        End Get
        Set(ByVal value As Nullable(Of Short))
            Me._DisplaySeqNr = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property CanEditIn() As Boolean
        Get
            Return Me._CanEditIn
        End Get
        Set(ByVal value As Boolean)
            Me._CanEditIn = value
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
    Public Overridable Property Status() As String
        Get
            Return Me._Status
        End Get
        Set(ByVal value As String)
            Me._Status = value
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
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return Me._ModifyStfpID
        End Get
        Set(ByVal value As System.Guid)
            Me._ModifyStfpID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property ModifyDt() As System.DateTime
        Get
            Return Me._ModifyDt
        End Get
        Set(ByVal value As System.DateTime)
            Me._ModifyDt = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property CodeForeignLanguageList() As ServiceList(Of CodeForeignLanguage)
        Get
            Return Me._CodeForeignLanguageList
        End Get
        Set(ByVal value As ServiceList(Of CodeForeignLanguage))
            Me._CodeForeignLanguageList = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property CodeForeignLanguageDeletedList() As ServiceList(Of CodeForeignLanguage)
        Get
            Return Me._CodeForeignLanguageDeletedList
        End Get
        Set(ByVal value As ServiceList(Of CodeForeignLanguage))
            Me._CodeForeignLanguageDeletedList = value
        End Set
    End Property

End Class
