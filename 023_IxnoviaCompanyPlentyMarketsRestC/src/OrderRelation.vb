''' <summary>
''' Relates an order to a referenced entity by its type and id, plus a relation string.
''' </summary>
Public Class OrderRelation
    Public Sub New()
    End Sub
    Public Property orderId() As Integer
    Public Property referenceType() As String
    Public Property referenceId() As Integer
    Public Property relation() As String
End Class
