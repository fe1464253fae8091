''' <summary>
''' A date recorded for an order, told apart by its type id.
''' </summary>
Public Class OrderDate
    Public Sub New()
    End Sub
    Public Property orderId() As Integer
    Public Property typeId() As Integer
    Public Property [date]() As Date
End Class
