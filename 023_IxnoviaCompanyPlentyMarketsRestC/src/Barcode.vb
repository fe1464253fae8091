''' <summary>
''' Holds one barcode string tied to a variation through variationId.
''' </summary>
Public Class Barcode
    Public Property barcodeId As Integer
    Public Property variationId As Integer
    Public Property code As String
    Public Property createdAt As DateTime
End Class
