' Carries one synchronisation log result as a WCF data contract, together with the detail entries
' that belong to it. Every property is a plain pass-through to its backing field and is marked
' DataMember, so DataContractSerializer sends each one under the property's name.
' SynchLogConvertor fills an instance from one dataset row, mapping nullable columns to Nullable
' or String fields. It then appends the row's detail children to SynchronizationLogDetailList.
Imports TALMEBEX.Services.Base.BusinessObjects

<Runtime.Serialization.DataContractAttribute()>
Public Class SynchLogResult
    Inherits WICBusinessObject

#Region " Private Fields "

    ''' <summary>
    ''' Although LS_ID and LAP_ID are Nullable, the convertor stores Guid.Empty rather than no value
    ''' when the column is null. Code that tests only HasValue will therefore not detect a missing
    ''' id in loaded objects.
    ''' </summary>
    Private _LS_ID As Nullable(Of Guid)
    Private _LAP_ID As Nullable(Of Guid)
    ''' <summary>
    ''' FFLocalAgencyID, NbrOfErrors and SG_ID are non-nullable, so they hold 0, 0 and Guid.Empty
    ''' until they are set.
    ''' </summary>
    Private _FFLocalAgencyID As Short
    Private _FFClinicID As Nullable(Of Integer)
    ''' <summary>
    ''' Upload and download each keep a start time and a duration in separate nullable fields, so
    ''' either one can be absent without the other.
    ''' </summary>
    Private _StartUploadDt As Nullable(Of DateTime)
    Private _UploadDuration As Nullable(Of Integer)
    Private _StartDownloadDt As Nullable(Of DateTime)
    Private _DownloadDuration As Nullable(Of Integer)
    Private _UserID As String
    Private _NbrOfErrors As Integer
    Private _Synch As String
    Private _SG_ID As Guid
    Private _SynchStartDt As Nullable(Of DateTime)
    ''' <summary>
    ''' Created empty when the object is constructed, so the convertor can Add to it at once.
    ''' DataContractSerializer does not run field initializers when deserializing, so after a round
    ''' trip this list is non-null only if the message carried it.
    ''' </summary>
    Private _SynchronizationLogDetailList As ServiceList(Of SynchronizationLogDetail) = New ServiceList(Of SynchronizationLogDetail)
    ''' <summary>
    ''' Starts empty, and the convertor never fills it, so it holds only what calling code adds.
    ''' </summary>
    Private _SynchronizationLogDetailDeletedList As ServiceList(Of SynchronizationLogDetail) = New ServiceList(Of SynchronizationLogDetail)

#End Region

#Region " Properties "

    <Runtime.Serialization.DataMember()>
    Public Overridable Property LS_ID() As Nullable(Of Guid)
        Get
            Return _LS_ID
        End Get
        Set(value As Nullable(Of Guid))
            _LS_ID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property LAP_ID() As Nullable(Of Guid)
        Get
            Return _LAP_ID
        End Get
        Set(value As Nullable(Of Guid))
            _LAP_ID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property FFLocalAgencyID() As Short
        Get
            Return _FFLocalAgencyID
        End Get
        Set(value As Short)
            _FFLocalAgencyID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property FFClinicID() As Nullable(Of Integer)
        Get
            Return _FFClinicID
        End Get
        Set(value As Nullable(Of Integer))
            _FFClinicID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property StartUploadDt() As Nullable(Of DateTime)
        Get
            Return _StartUploadDt
        End Get
        Set(value As Nullable(Of DateTime))
            _StartUploadDt = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property UploadDuration() As Nullable(Of Integer)
        Get
            Return _UploadDuration
        End Get
        Set(value As Nullable(Of Integer))
            _UploadDuration = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property StartDownloadDt() As Nullable(Of DateTime)
        Get
            Return _StartDownloadDt
        End Get
        Set(value As Nullable(Of DateTime))
            _StartDownloadDt = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property DownloadDuration() As Nullable(Of Integer)
        Get
            Return _DownloadDuration
        End Get
        Set(value As Nullable(Of Integer))
            _DownloadDuration = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property UserID() As String
        Get
            Return _UserID
        End Get
        Set(value As String)
            _UserID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property NbrOfErrors() As Integer
        Get
            Return _NbrOfErrors
        End Get
        Set(value As Integer)
            _NbrOfErrors = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property Synch() As String
        Get
            Return _Synch
        End Get
        Set(value As String)
            _Synch = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property SG_ID() As Guid
        Get
            Return _SG_ID
        End Get
        Set(value As Guid)
            _SG_ID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property SynchStartDt() As Nullable(Of DateTime)
        Get
            Return _SynchStartDt
        End Get
        Set(value As Nullable(Of DateTime))
            _SynchStartDt = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property SynchronizationLogDetailList() As ServiceList(Of SynchronizationLogDetail)
        Get
            Return _SynchronizationLogDetailList
        End Get
        Set(value As ServiceList(Of SynchronizationLogDetail))
            ' Replacing the list swaps the whole reference, so any list already handed out keeps
            ' pointing at the old instance.
            _SynchronizationLogDetailList = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property SynchronizationLogDetailDeletedList() As ServiceList(Of SynchronizationLogDetail)
        Get
            Return _SynchronizationLogDetailDeletedList
        End Get
        Set(value As ServiceList(Of SynchronizationLogDetail))
            _SynchronizationLogDetailDeletedList = value
        End Set
    End Property
#End Region

End Class
