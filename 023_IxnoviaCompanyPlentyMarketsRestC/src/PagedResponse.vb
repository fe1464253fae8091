''' <summary>
''' Holds one page of a paged result: its entries of type T plus counts and page-position fields.
''' </summary>
Public Class PagedResponse(Of T)
	Public Property page As Integer
	Public Property totalsCount As Integer
	Public Property isLastPage As Boolean
	Public Property entries As List(Of T)
	Public Property lastPageNumber As Integer
	Public Property firstOnPage As Integer
	Public Property lastOnPage As Integer
	Public Property itemsPerPage As Integer
End Class
