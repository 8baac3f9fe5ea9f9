' Declares two serializable WICBusinessObject shapes that hold only auto-implemented properties.
' User holds name parts, a job title code and a UserID string, and its non-nullable Role_ID is
' always present, unlike the nullable Role_ID in UnitPermission. UserClinics holds clinic
' identifiers, a status period and a StfP_ID.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class User
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID() As Guid

    <DataMember()> _
    Public Overridable Property CSR_ID() As Guid

    <DataMember()> _
    Public Overridable Property Role_ID() As Guid

    <DataMember()> _
    Public Overridable Property FirstName() As String

    <DataMember()> _
    Public Overridable Property MiddleInitial() As String

    <DataMember()> _
    Public Overridable Property LastName() As String

    <DataMember()> _
    Public Overridable Property LastNameSuffix() As String

    <DataMember()> _
    Public Overridable Property JobTitleCd() As String

    <DataMember()> _
    Public Overridable Property UserID() As String

End Class

<DataContract()> _
Public Class UserClinics
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID() As Guid

    <DataMember()> _
    Public Overridable Property LA_ID() As Guid

    <DataMember()> _
    Public Overridable Property FFClinicID() As Integer

    ''' <summary>
    ''' As a Short, FFLocalAgencyID only holds -32768 through 32767, a narrower range than the
    ''' Integer FFClinicID.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FFLocalAgencyID() As Short

    <DataMember()> _
    Public Overridable Property Name() As String

    ''' <summary>
    ''' Each status date has three forms: a DateTimeOffset that keeps its UTC offset, an AsSaved
    ''' DateTimeOffset, and a Date with no offset. All three end-date forms are nullable, so an
    ''' open-ended status is Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property StatusEffectiveDt() As DateTimeOffset

    <DataMember()> _
    Public Overridable Property StatusEffectiveDtAsSaved() As DateTimeOffset

    <DataMember()> _
    Public Overridable Property StatusEffectiveDtDate() As Date

    <DataMember()> _
    Public Overridable Property StatusEndDt() As Nullable(Of DateTimeOffset)

    <DataMember()> _
    Public Overridable Property StatusEndDtAsSaved() As Nullable(Of DateTimeOffset)

    <DataMember()> _
    Public Overridable Property StatusEndDtDate() As Nullable(Of Date)

    <DataMember()> _
    Public Overridable Property StfP_ID() As Guid

End Class
