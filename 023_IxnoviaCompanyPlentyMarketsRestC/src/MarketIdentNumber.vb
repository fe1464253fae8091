''' <summary>
''' Holds one identifier entry tied to a variation and a country, with its type, position and string
''' value.
''' </summary>
Public Class MarketIdentNumber '/rest/market_ident_numbers
    Public Property id As Integer
    Public Property variationId As Integer
    Public Property countryId As Integer
    Public Property type As String
    Public Property position As Integer
    Public Property value As String
End Class
