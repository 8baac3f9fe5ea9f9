' Data contract for one zip code row, linked by Guid to its state and county and, optionally, to a
' city.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class Zipcode
    Inherits WICBusinessObject

#Region " Properties "

    <DataMember()> _
   Public Overridable Property ID() As Guid

    <DataMember()> _
   Public Overridable Property ZIPCODE() As Integer

    <DataMember()> _
   Public Overridable Property State_ID() As Guid

    <DataMember()> _
   Public Overridable Property County_ID() As Guid

    ''' <summary>
    ''' ZipCodeLookUpConvertor treats Nothing and Guid.Empty alike as no city; a value read from the
    ''' dataset is never Nothing, since a null column arrives as Guid.Empty.
    ''' </summary>
    <DataMember()> _
   Public Overridable Property City_ID() As Nullable(Of Guid)


#End Region

End Class
