' Holds the parts of one outgoing mail message as a serializable data contract: the session it
' belongs to, the sender, a list of recipients, the subject, the body and the name of the mail
' server to use. It only stores values; all six properties are data members, and none is validated
' or given a default.
Imports System.Runtime.Serialization

<DataContract()> _
Public Class EMailMessage
    Private _sessionId As Guid
    Private _fromAddress As String
    ''' <summary>
    ''' Has no initializer, so ToAddresses stays Nothing until a list is assigned. Adding a
    ''' recipient through the getter before then throws.
    ''' </summary>
    Private _toAddresses As List(Of String)
    Private _subject As String
    Private _body As String
    Private _mailServerName As String


    <DataMember()> _
    Public Overridable Property SessionId() As Guid
        Get
            Return _sessionId
        End Get
        Set(value As Guid)
            _sessionId = value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property FromAddress() As String
        Get
            Return _fromAddress
        End Get
        Set(value As String)
            _fromAddress = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ToAddresses() As List(Of String)
        Get
            Return _toAddresses
        End Get
        Set(value As List(Of String))
            _toAddresses = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Subject() As String
        Get
            Return _subject
        End Get
        Set(value As String)
            _subject = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Body() As String
        Get
            Return _body
        End Get
        Set(value As String)
            _body = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MailServerName() As String
        Get
            Return _mailServerName
        End Get
        Set(value As String)
            _mailServerName = value
        End Set
    End Property

End Class
