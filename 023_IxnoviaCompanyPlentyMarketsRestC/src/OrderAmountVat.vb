''' <summary>
''' One VAT line of an order amount: its field, rate and value.
''' </summary>
Public Class OrderAmountVat
    Public Sub New()
    End Sub
    Public Property vatField() As Integer
    Public Property vatRate() As Decimal
    Public Property value() As Decimal
End Class
