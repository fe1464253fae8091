''' <summary>
''' Holds one SKU record tied to a variation, market and account. createdAt is a plain DateTime that
''' reads DateTime.MinValue when unset, while the other timestamps are Nullable, so a missing time
''' stays Nothing.
''' </summary>
Public Class SKU

    Public Property id As Integer

    Public Property variationId As Integer

    Public Property marketId As Integer

    Public Property accountId As Integer

    Public Property initialSku As String

    Public Property sku As String

    Public Property parentSku As String

    Public Property isActive As Boolean

    Public Property createdAt As DateTime

    Public Property updatedAt As DateTime?

    Public Property exportedAt As DateTime?

    Public Property stockUpdatedAt As DateTime?

    Public Property deletedAt As DateTime?

    Public Property status As String

    Public Property additionalInformation As String
End Class
