''' <summary>
''' A property id with its string value and a file URL.
''' </summary>
Public Class OrderItemOrderProperty
    Public Sub New()
    End Sub
    Public Property propertyId() As Integer
    Public Property value() As String
    Public Property fileUrl() As String
End Class
