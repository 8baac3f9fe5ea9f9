' Serializable City record with a Guid ID and a CityName, built on the same WICBusinessObject base
' as the other records.
Imports System.Runtime.Serialization

<DataContract()> _
Public Class City
    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject

#Region "Properties"
    Private _ID As Guid
    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property
    Private _CityName As String
    <DataMember()> _
    Public Overridable Property CityName() As String
        Get
            Return _CityName
        End Get
        Set(ByVal value As String)
            _CityName = value
        End Set
    End Property
#End Region

End Class
