' Data-contract container used by PeerGroupReadOnlyConvertor. PeerGroupList holds the peer groups
' to add or update, and PeerGroupDeletedList holds those whose rows are deleted by ID.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

'''<summary>
''' Represents a collection type entity, it contains a collection of objects(Aggregate Root)
''' </summary>
<DataContract()> _
Public Class PeerGroupReadOnlyDatasetEntity

    Private _sessionID As Guid

#Region " class properties "

    <DataMember()> _
    Public Overridable Property SessionID As Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal value As Guid)
            _sessionID = value
        End Set
    End Property

    ''' <summary>
    ''' These initializers run only when the object is constructed. DataContractSerializer skips
    ''' constructors, so a list absent from incoming data stays Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property PeerGroupList As New ServiceList(Of PeerGroup)

    <DataMember()> _
    Public Overridable Property PeerGroupDeletedList As New ServiceList(Of PeerGroup)

#End Region


End Class
