' Stores one laptop initialization entry as a serializable record: its ID and LAP_ID, an
' InitialValidationKey with an expiry date and an optional validation date, an optional ResetKeys
' flag, EnvVariables and AuthorizationKey strings, FFFamilyID, FFMemberID and FINr integers plus
' an error ID, a status and insert details. Laptop keeps lists of these records. Each property is
' a DataMember backed by a plain field with no checks.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()>
Public Class LaptopInitialization
    Inherits WICBusinessObject
    ' ** Private Member Variables
    Private _ID As Guid
    Private _LAP_ID As Guid
    ''' <summary>
    ''' InitialValidationKey and AuthorizationKey are plain strings held as given; no format or
    ''' length is checked.
    ''' </summary>
    Private _InitialValidationKey As String
    ''' <summary>
    ''' ExpireDt is a plain Date and ValidationDt a Date?, so an entry always has an expiry,
    ''' Date.MinValue if never set, while a missing validation date stays Nothing.
    ''' </summary>
    Private _ExpireDt As Date
    Private _ValidationDt As Date?
    ''' <summary>
    ''' Nullable(Of Boolean) has three states, True, False and Nothing, so code reading it must
    ''' handle the unset case rather than treat it as False.
    ''' </summary>
    Private _ResetKeys As Nullable(Of Boolean)
    Private _EnvVariables As String
    Private _AuthorizationKey As String
    ''' <summary>
    ''' These four are plain Integers, so an unset value reads as 0 and cannot be told apart from a
    ''' stored 0.
    ''' </summary>
    Private _FFFamilyID As Integer
    Private _FFMemberID As Integer
    Private _FINr As Integer
    Private _FFErrorID As Integer
    ''' <summary>
    ''' Status is an unrestricted string; nothing here limits it to known values.
    ''' </summary>
    Private _Status As String
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' No setter compares one date with another, so any order of InsertDt, ExpireDt and
    ''' ValidationDt is accepted.
    ''' </summary>
    Private _InsertDt As Date

    ' ** Public Properties

    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property LAP_ID() As Guid
        Get
            Return _LAP_ID
        End Get
        Set(ByVal value As Guid)
            _LAP_ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property InitialValidationKey() As String
        Get
            Return _InitialValidationKey
        End Get
        Set(ByVal value As String)
            _InitialValidationKey = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property ExpireDt() As Date
        Get
            Return _ExpireDt
        End Get
        Set(ByVal value As Date)
            _ExpireDt = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property ValidationDt() As Date?
        Get
            Return _ValidationDt
        End Get
        Set(ByVal value As Date?)
            _ValidationDt = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property ResetKeys() As Nullable(Of Boolean)
        Get
            Return _ResetKeys
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _ResetKeys = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property EnvVariables() As String
        Get
            Return _EnvVariables
        End Get
        Set(ByVal value As String)
            _EnvVariables = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property AuthorizationKey() As String
        Get
            Return _AuthorizationKey
        End Get
        Set(ByVal value As String)
            _AuthorizationKey = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FFFamilyID() As Integer
        Get
            Return _FFFamilyID
        End Get
        Set(ByVal value As Integer)
            _FFFamilyID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FFMemberID() As Integer
        Get
            Return _FFMemberID
        End Get
        Set(ByVal value As Integer)
            _FFMemberID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FINr() As Integer
        Get
            Return _FINr
        End Get
        Set(ByVal value As Integer)
            _FINr = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FFErrorID() As Integer
        Get
            Return _FFErrorID
        End Get
        Set(ByVal value As Integer)
            _FFErrorID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal value As String)
            _Status = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property InsertDt() As Date
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As Date)
            _InsertDt = value
        End Set
    End Property


End Class
