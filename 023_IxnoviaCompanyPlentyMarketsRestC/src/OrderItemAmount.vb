''' <summary>
''' Prices for one order item in one currency: original and current gross and net prices, an
''' exchange rate, a surcharge and discount and an isPercentage flag, linked back to the item by
''' orderItemId.
''' </summary>
Public Class OrderItemAmount
    Public Sub New()
    End Sub
    Public Property id() As Integer
    Public Property orderItemId() As Integer
    Public Property isSystemCurrency() As Boolean
    Public Property currency() As String
    Public Property exchangeRate() As Decimal
    Public Property priceOriginalGross() As Decimal
    Public Property priceOriginalNet() As Decimal
    Public Property priceGross() As Decimal
    Public Property priceNet() As Decimal
    Public Property surcharge() As Decimal
    Public Property discount() As Decimal
    Public Property isPercentage() As Boolean
End Class
