''' <summary>
''' Friend-scoped page wrapper holding the page number, total count, last-page flag and documents.
''' </summary>
Friend Class GetOrderDocumentsResponse
    Public Property page As Integer
    Public Property totalsCount As Integer
    Public Property isLastPage As Boolean
    Public Property entries As List(Of Document)
End Class
