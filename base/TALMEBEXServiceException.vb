Imports System.Runtime.Serialization

''' <summary>
''' An exception that a service hands back inside a container.
''' </summary>
<Serializable()> _
Public Class TALMEBEXServiceException
    Inherits Exception

    Public Sub New()
    End Sub

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class
