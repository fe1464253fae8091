''' <summary>
''' Carries a query string together with the list of query parameters it needs.
''' </summary>
Friend Structure GetQueryResult
    Dim Query As String
    Dim NeededParams As List(Of QueryParams)
End Structure
