Imports System.Runtime.Serialization

''' <summary>
''' The base of every business object. The convertors read isNew and isChanged to choose
''' between inserting and updating a row.
''' </summary>
<DataContract()> _
Public Class WICBusinessObject

    Private _isNew As Boolean
    Private _isChanged As Boolean

    Public Sub New()
    End Sub

    <DataMember()> _
    Public Property isNew() As Boolean
        Get
            Return _isNew
        End Get
        Set(ByVal value As Boolean)
            _isNew = value
        End Set
    End Property

    <DataMember()> _
    Public Property isChanged() As Boolean
        Get
            Return _isChanged
        End Get
        Set(ByVal value As Boolean)
            _isChanged = value
        End Set
    End Property

End Class
