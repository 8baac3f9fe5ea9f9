Imports System.Runtime.Serialization

''' <summary>
''' Read-only message payload. Both lists start empty, and MessagesReadOnlyConvertor fills only
''' MessageReadOnlyList.
''' </summary>
<DataContract()> _
Public Class MessagesReadOnlyDatasetEntity

    <DataMember()> _
    Public Overridable Property Disconnected() As Boolean

    <DataMember()> _
    Public Overridable Property SessionID() As System.Guid

    ''' <summary>
    ''' The initializer gives each new instance its own empty list, so callers can add without a
    ''' null check. Deserialization skips initializers, so a payload lacking this member leaves it
    ''' Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property MessageReadOnlyList() As Base.BusinessObjects.ServiceList(Of MessageReadOnly) = New Base.BusinessObjects.ServiceList(Of MessageReadOnly)
    ''' <summary>
    ''' This is initialized the same way as MessageReadOnlyList, so the same Nothing case applies
    ''' after deserialization.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property MessageReadOnlyDeletedList() As Base.BusinessObjects.ServiceList(Of MessageReadOnly) = New Base.BusinessObjects.ServiceList(Of MessageReadOnly)
End Class
