' Data contract for a sync group holding agency, clinic and group numbers plus laptops and synch
' clinics, each kept in a current list and a deleted list.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class SyncGroup
    Inherits WicBusinessObject

    <DataMember()> _
    Public Overridable Property ID As System.Guid
    <DataMember()> _
    Public Overridable Property FFLocalAgencyID As Short
    <DataMember()> _
    Public Overridable Property InsertDt As Date
    <DataMember()> _
    Public Overridable Property Status As String
    <DataMember()> _
    Public Overridable Property GroupID As Short
    <DataMember()> _
    Public Overridable Property FFClinicID As Nullable(Of Integer)
    ''' <summary>
    ''' These initializers run only when the object is created with New; DataContractSerializer
    ''' skips constructors, so after deserialization a list missing from the message is Nothing
    ''' rather than empty.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property LaptopList As New ServiceList(Of Laptop)()
    <DataMember()> _
    Public Overridable Property LaptopDeletedList As New ServiceList(Of Laptop)()
    <DataMember()> _
    Public Overridable Property SynchClinicList As New ServiceList(Of SynchClinic)()
    <DataMember()> _
    Public Overridable Property SynchClinicDeletedList As New ServiceList(Of SynchClinic)()


End Class
