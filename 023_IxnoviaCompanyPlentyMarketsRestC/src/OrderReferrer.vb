''' <summary>
''' An order referrer keyed by a Decimal id, with two names, an owner id, and editable and
''' filterable flags.
''' </summary>
Public Class OrderReferrer
    Public Property id() As Decimal
    Public Property isEditable() As Boolean
    Public Property backendName() As String
    Public Property name() As String
    Public Property orderOwnerId() As Integer
    Public Property isFilterable() As Boolean
End Class
