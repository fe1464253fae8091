''' <summary>
''' Links one order to another through origin and reference order ids, with a reference type string
''' and creation and update timestamps.
''' </summary>
Public Class OrderReference
    Public Property id() As Integer
    Public Property orderId() As Integer
    Public Property originOrderId() As Integer
    Public Property referenceOrderId() As Integer
    Public Property referenceType() As String
    Public Property createdAt() As Date
    Public Property updatedAt() As Date
End Class
