' Holds one detail message attached to a synchronisation log result, exposed as a WCF data
' contract with each property passing straight to its field. SynchLogConvertor builds these from
' the dataset's detail rows and adds them to the parent SynchLogResult's detail list.
Imports TALMEBEX.Services.Base.BusinessObjects

<Runtime.Serialization.DataContractAttribute()>
Public Class SynchronizationLogDetail
    Inherits WICBusinessObject

#Region " Private Fields "
    ''' <summary>
    ''' Set to Guid.Empty, not left without a value, when the source column is null.
    ''' </summary>
    Private _LS_ID As Nullable(Of Guid)
    Private _EventMessage As String
    Private _Dt As Nullable(Of DateTime)
    Private _MessageType As String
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
    Public Overridable Property EventMessage() As String
        Get
            Return _EventMessage
        End Get
        Set(value As String)
            _EventMessage = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property Dt() As Nullable(Of DateTime)
        Get
            Return _Dt
        End Get
        Set(value As Nullable(Of DateTime))
            _Dt = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property MessageType() As String
        Get
            Return _MessageType
        End Get
        Set(value As String)
            _MessageType = value
        End Set
    End Property
#End Region

End Class
