Imports System.Runtime.Serialization

''' <summary>
''' Editable staff message. MessageConvertor copies the stored columns but never fills
''' PostedDtAsSaved, PostedDtDate, ExpirationDtAsSaved or ExpirationDtDate.
''' </summary>
<DataContract()> _
Public Class Message
    Inherits Base.BusinessObjects.WICBusinessObject

    ''' <summary>
    ''' Every property here carries DataMember, so each one is serialized, including those left
    ''' unset, which travel with their type's default value.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
    <DataMember()> _
    Public Overridable Property Title() As String
    <DataMember()> _
    Public Overridable Property CategoryCd() As String
    <DataMember()> _
    Public Overridable Property HighPriorityIn() As Boolean
    <DataMember()> _
    Public Overridable Property PostedDt() As System.DateTimeOffset
    <DataMember()> _
    Public Overridable Property PostedDtAsSaved() As DateTimeOffset

    ''' <summary>
    ''' A plain Date holds no offset, so PostedDtDate cannot carry the offset kept in PostedDt.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property PostedDtDate() As Date
    ''' <summary>
    ''' Nothing is written to the row as a database null.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ExpirationDt() As System.Nullable(Of DateTimeOffset)
    <DataMember()> _
    Public Overridable Property ExpirationDtAsSaved() As System.Nullable(Of DateTimeOffset)

    ''' <summary>
    ''' This is nullable like ExpirationDt, so it can stay Nothing when there is no expiration.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ExpirationDtDate() As System.Nullable(Of Date)
    <DataMember()> _
    Public Overridable Property Body() As String
    <DataMember()> _
    Public Overridable Property BusinessServiceCd() As String
    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
    ''' <summary>
    ''' InsertDt and ModifyDt are DateTime rather than DateTimeOffset, so they keep no offset and
    ''' only their DateTimeKind says whether they are local or UTC.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime
End Class
