''' <summary>
''' Holds an order's totals in one currency: an exchange rate, a net flag, net, gross, VAT, invoice
''' and paid sums, a list of per-rate VAT lines, and a prepaid amount that may be Nothing.
''' </summary>
Public Class OrderAmount
    Public Sub New()
    End Sub
    Public Property isSystemCurrency() As Boolean
    Public Property currency() As String
    Public Property exchangeRate() As Decimal
    Public Property isNet() As Boolean
    Public Property netTotal() As Decimal
    Public Property grossTotal() As Decimal
    Public Property vatTotal() As Decimal
    Public Property invoiceTotal() As Decimal
    Public Property paidAmount() As Decimal
    Public Property vats() As List(Of OrderAmountVat)
    ' Optional
    Public Property prepaidAmount() As Decimal?
End Class
