''' <summary>
''' Describes one line of an order: the variation ordered, a Decimal quantity, a name, attribute
''' text, a shipping profile and VAT, plus two timestamps and three child lists for amounts, typed
''' properties and order properties; the lists stay Nothing until assigned.
''' </summary>
Public Class OrderItem
    Public Sub New()
    End Sub
    Public Property orderId() As Integer
    Public Property typeId() As Integer
    Public Property referrerId() As Decimal
    Public Property itemVariationId() As Integer
    Public Property quantity() As Decimal
    Public Property orderItemName() As String
    Public Property attributeValues() As String
    Public Property shippingProfileId() As Integer
    Public Property vatField() As Integer
    Public Property vatRate() As Decimal
    Public Property id() As Integer
    Public Property createdAt() As Date
    Public Property updatedAt() As Date
    Public Property amounts() As List(Of OrderItemAmount)
    Public Property properties() As List(Of OrderItemProperty)
    Public Property orderProperties() As List(Of OrderItemOrderProperty)
End Class
