''' <summary>
''' A payment record in which most fields are nullable, so an absent value stays Nothing rather than
''' zero; only id is a plain Integer, and the currency, type and hash strings also default to
''' Nothing.
''' </summary>
Public Class Payment
    Public Property id() As Integer
    Public Property amount() As Decimal?
    Public Property exchangeRatio() As Decimal?
    Public Property parentId() As Integer?
    Public Property deleted() As Integer?
    Public Property unaccountable() As Integer?
    Public Property currency() As String
    Public Property type() As String
    Public Property hash() As String
    Public Property origin() As Integer?
    Public Property receivedAt() As Date?
    Public Property importedAt() As Date?
    Public Property status() As Integer?
    Public Property transactionType() As Integer?
    Public Property mopId() As Integer?
End Class
