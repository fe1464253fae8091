''' <summary>
''' One page of accounting summaries; totalsCount is a String here, unlike the Integer counts on the
''' other page types.
''' </summary>
Friend Class GetDocumentAccountingSummaryResponse
    Public Property page As Integer
    Public Property totalsCount As String
    Public Property isLastPage As Boolean
    Public Property entries As List(Of DocumentAccountingSummary)
End Class
