''' <summary>
''' A typed string value attached to one order by its id.
''' </summary>
Public Class OrderProperty
    Public Sub New()
    End Sub
    Public Property orderId() As Integer
    Public Property typeId() As Integer
    Public Property value() As String
End Class
