' Serializable record for one language-specific entry of a Code, held in that code's
' CodeForeignLanguageList. It carries its own Guid, the Guid Code_ID, an output language code
' string, a description, and insert and modify audit stamps. Each property is a plain stored value
' marked DataMember.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContractAttribute()> _
Public Class CodeForeignLanguage
    Inherits WICBusinessObject

    Private _ID As System.Guid
    Private _Code_ID As System.Guid
    ''' <summary>
    ''' Free text with no check, so any language code string, or Nothing, is stored as given.
    ''' </summary>
    Private _OutputLanguageCd As String
    ''' <summary>
    ''' Spelled LongDC here but LongDc on Code. The data contract uses the property name, so the two
    ''' serialize under different member names.
    ''' </summary>
    Private _LongDC As String
    Private _InsertStfpID As System.Guid
    ''' <summary>
    ''' Insertdt keeps a lower-case d, unlike InsertDt on the other records, and that spelling is
    ''' also its name in the contract.
    ''' </summary>
    Private _Insertdt As System.DateTime
    Private _ModifyStfpID As System.Guid
    Private _ModifyDt As System.DateTime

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
    Public Overridable Property Code_ID() As System.Guid
        Get
            Return Me._Code_ID
        End Get
        Set(ByVal value As System.Guid)
            Me._Code_ID = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property OutputLanguageCd() As String
        Get
            Return Me._OutputLanguageCd
        End Get
        Set(ByVal value As String)
            Me._OutputLanguageCd = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property LongDC() As String
        Get
            Return Me._LongDC
        End Get
        Set(ByVal value As String)
            Me._LongDC = value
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
    Public Overridable Property Insertdt() As System.DateTime
        Get
            Return Me._Insertdt
        End Get
        Set(ByVal value As System.DateTime)
            Me._Insertdt = value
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

End Class
