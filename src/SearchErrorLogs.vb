' Data contract for a single error-log record. It holds the error's type, description, stack trace
' and source, the computer, user and optional session involved, and separate error and insert
' times.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class SearchErrorLogs
    Inherits WICBusinessObject

#Region ""

    <DataMember()> _
    Public Overridable Property ID As Guid

    ''' <summary>
    ''' As a plain Integer this defaults to 0, whereas SALaptopDiffgram declares the same-named
    ''' value as Nullable(Of Integer). Copying between the two therefore needs a rule for Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FFIDGrouping As Integer

    <DataMember()> _
    Public Overridable Property StackTrace As String


    <DataMember()> _
    Public Overridable Property ErrorLogType As String


    <DataMember()> _
    Public Overridable Property Description As String


    <DataMember()> _
    Public Overridable Property Computer As String

    <DataMember()> _
    Public Overridable Property Name As String

    ''' <summary>
    ''' Nullable, so a record may carry no session ID, unlike the Guid SessionID on
    ''' PeerGroupReadOnlyDatasetEntity.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property SessionID As Nullable(Of Guid)

    <DataMember()> _
    Public Overridable Property Source As String

    <DataMember()> _
    Public Overridable Property SystemName As String

    <DataMember()> _
    Public Overridable Property Status As String

    <DataMember()> _
    Public Overridable Property UserID As String

    ''' <summary>
    ''' ErrorDt and InsertDt are stored separately, so the time of the error need not match the time
    ''' the record was written.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ErrorDt As DateTime

    <DataMember()> _
    Public Overridable Property InsertDt As DateTime

    <DataMember()> _
    Public Overridable Property DBSource As String

#End Region


End Class
