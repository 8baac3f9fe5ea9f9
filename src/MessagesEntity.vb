' Serializable container for passing messages between layers: MessageConvertor reads the isNew and
' isChanged flags of MessageList items and deletes rows for items in MessageDeletedList. Every
' list starts empty.
Imports System.Runtime.Serialization


<DataContract()> _
Public Class MessagesEntity

    <DataMember()> _
    Public Overridable Property Disconnected() As Boolean


    <DataMember()> _
    Public Overridable Property SessionID() As System.Guid

    'messages for business service calls
    <DataMember()> _
    Public Overridable Property ServiceMessages() As Base.BusinessObjects.ServiceList(Of String) = New Base.BusinessObjects.ServiceList(Of String)

    <DataMember()> _
    Public Overridable Property MessageList() As Base.BusinessObjects.ServiceList(Of Message) = New Base.BusinessObjects.ServiceList(Of Message)
    <DataMember()> _
    Public Overridable Property MessageDeletedList() As Base.BusinessObjects.ServiceList(Of Message) = New Base.BusinessObjects.ServiceList(Of Message)

End Class
