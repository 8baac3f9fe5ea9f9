' Serializable record for a county, with a Guid ID, a name and a County_Post_Num integer. It owns
' its Zipcode items in a current list and a deleted list.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContractAttribute()> _
Public Class County
    Inherits WICBusinessObject

    Private _ID As System.Guid
    Private _CountyName As String
    ''' <summary>
    ''' An Integer holds whole numbers only, so any leading zeros in a source value are lost once
    ''' stored here.
    ''' </summary>
    Private _County_Post_Num As Integer

    ''' <summary>
    ''' Created on construction so zip codes can be added directly. The deleted list is kept apart
    ''' for removals.
    ''' </summary>
    Private _ZipcodeList As ServiceList(Of Zipcode) = New ServiceList(Of Zipcode)()
    Private _ZipcodeDeletedList As ServiceList(Of Zipcode) = New ServiceList(Of Zipcode)()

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
    Public Overridable Property CountyName() As String
        Get
            Return Me._CountyName
        End Get
        Set(ByVal value As String)
            Me._CountyName = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property County_Post_Num() As Integer
        Get
            Return Me._County_Post_Num
        End Get
        Set(ByVal value As Integer)
            Me._County_Post_Num = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property ZipcodeList() As ServiceList(Of Zipcode)
        Get
            Return Me._ZipcodeList
        End Get
        Set(ByVal value As ServiceList(Of Zipcode))
            Me._ZipcodeList = value
        End Set
    End Property

    <DataMemberAttribute()> _
    Public Overridable Property ZipcodeDeletedList() As ServiceList(Of Zipcode)
        Get
            Return Me._ZipcodeDeletedList
        End Get
        Set(ByVal value As ServiceList(Of Zipcode))
            Me._ZipcodeDeletedList = value
        End Set
    End Property

End Class
