' Serializable carrier that pairs a session ID and an optional exception with two StaffClinics
' lists, one for current entries and one for entries marked deleted; both lists start empty rather
' than Nothing.
Imports System.Runtime.Serialization

<DataContract()> _
Public Class LoginDatasetEntity

    <DataMember()> _
    Public Overridable Property EntityException() As System.Exception

    <DataMember()> _
    Public Overridable Property SessionID() As System.Guid

    <DataMember()> _
    Public Overridable Property StaffClinicsList() As Base.BusinessObjects.ServiceList(Of StaffClinics) = New Base.BusinessObjects.ServiceList(Of StaffClinics)
    <DataMember()> _
    Public Overridable Property StaffClinicsDeletedList() As Base.BusinessObjects.ServiceList(Of StaffClinics) = New Base.BusinessObjects.ServiceList(Of StaffClinics)
End Class
