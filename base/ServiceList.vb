''' <summary>
''' The list type of the DataContract containers.
''' </summary>
Public Class ServiceList(Of T)
    Inherits List(Of T)
End Class
