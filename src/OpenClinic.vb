' Serializable business object that identifies a clinic by a 16-bit FFLocalAgencyID and a 32-bit
' FFClinicID.
Imports System.Runtime.Serialization

<DataContract()> _
Public Class OpenClinic
    Inherits Base.BusinessObjects.WICBusinessObject

    <DataMember()> _
    Public Overridable Property FFLocalAgencyID() As Int16
    <DataMember()> _
    Public Overridable Property FFClinicID() As System.Int32

End Class
