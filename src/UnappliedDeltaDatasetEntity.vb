' Defines the data contract that UnappliedDeltaConvertor fills and reads: a LaptopDiffgram list, a
' deleted list whose matching rows are deleted on write-back, service messages, a session ID and a
' Disconnected flag. The convertor uses only the two LaptopDiffgram lists, and only the DataMember
' properties are serialized.
Imports System
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.Base.DataAccess
Imports TALMEBEX.Services.SystemAdministration.Datasets

#Region "UnappliedDeltaDatasetEntity"

<DataContract()> _
Public Class UnappliedDeltaDatasetEntity

    Private _disconnected As Boolean
    Private _sessionID As System.Guid
    Private _ServiceMessages As ServiceList(Of String)
    Private _LaptopDiffgramList As ServiceList(Of LaptopDiffgram)
    ''' <summary>
    ''' Objects here need only a correct ID, because write-back finds rows by ID and ignores every
    ''' other field.
    ''' </summary>
    Private _LaptopDiffgramDeletedList As ServiceList(Of LaptopDiffgram)

    ''' <summary>
    ''' All three lists are created here, so a newly built entity hands out empty lists rather than
    ''' Nothing, and LoadDatasetIntoCollection can add to LaptopDiffgramList at once.
    ''' </summary>
    Public Sub New()
        Me._ServiceMessages = New ServiceList(Of String)
        Me._LaptopDiffgramList = New ServiceList(Of LaptopDiffgram)
        Me._LaptopDiffgramDeletedList = New ServiceList(Of LaptopDiffgram)
    End Sub

    <DataMember()> _
    Public Overridable Property Disconnected() As Boolean
        Get
            Return Me._disconnected
        End Get
        Set(ByVal value As Boolean)
            Me._disconnected = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SessionID() As System.Guid
        Get
            Return Me._sessionID
        End Get
        Set(ByVal value As System.Guid)
            Me._sessionID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return Me._ServiceMessages
        End Get
        Set(ByVal value As ServiceList(Of String))
            Me._ServiceMessages = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LaptopDiffgramList() As ServiceList(Of LaptopDiffgram)
        Get
            Return Me._LaptopDiffgramList
        End Get
        Set(ByVal value As ServiceList(Of LaptopDiffgram))
            Me._LaptopDiffgramList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LaptopDiffgramDeletedList() As ServiceList(Of LaptopDiffgram)
        Get
            Return Me._LaptopDiffgramDeletedList
        End Get
        Set(ByVal value As ServiceList(Of LaptopDiffgram))
            Me._LaptopDiffgramDeletedList = value
        End Set
    End Property
End Class

#End Region
