''' <summary>
''' Ties an order id to an address id under a type id.
''' </summary>
Public Class OrderAddressRelation
    Public Sub New()
    End Sub
    Public Property orderId() As Integer
    Public Property addressId() As Integer
    Public Property typeId() As Integer
End Class
