''' <summary>
''' A typed string value attached to one order item by its id.
''' </summary>
Public Class OrderItemProperty
    Public Sub New()
    End Sub
    Public Property orderItemId() As Integer
    Public Property typeId() As Integer
    Public Property value() As String
End Class
