''' <summary>
''' Same page shape as the document response, but entries holds Order objects.
''' </summary>
Friend Class GetOrdersResponse
    Public Property page As Integer
    Public Property totalsCount As Integer
    Public Property isLastPage As Boolean
    Public Property entries As List(Of Order)
End Class
