' Serializable result record carrying an integer status together with an activation key and an
' authorization key.
Imports System.Runtime.Serialization

<DataContract()> _
Public Class NDTValidationResults
    <DataMember()> _
    Public Property Status() As Integer
    <DataMember()> _
    Public Property ActivationKey() As String
    <DataMember()> _
    Public Property AuthorizationKey() As String
End Class
