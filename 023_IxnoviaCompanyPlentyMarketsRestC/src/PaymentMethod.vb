''' <summary>
''' Plain data holders for a payment method and for a property attached to a payment. Only
''' PaymentMethod adds behaviour: value equality over its four properties.
''' </summary>
Public Class PaymentProperty

    Public Property id As Integer

    Public Property paymentId As Integer

    Public Property typeId As Integer

    Public Property value As String
End Class

Public Class PaymentMethod

    Public Property id As Integer

    Public Property pluginKey As String

    Public Property paymentKey As String

    Public Property name As String

    ''' <summary>
    ''' A null argument or an object that TryCast cannot turn into a PaymentMethod gives False.
    ''' String.Equals treats two Nothing strings as equal, so two unset instances with id 0 compare
    ''' equal.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If (obj Is Nothing) Then Return False
        Dim memberPaymentMethod As PaymentMethod = TryCast(obj, PaymentMethod)
        If (memberPaymentMethod IsNot Nothing) Then
            Return Me.id.Equals(memberPaymentMethod.id) AndAlso String.Equals(Me.pluginKey, memberPaymentMethod.pluginKey) AndAlso String.Equals(Me.paymentKey, memberPaymentMethod.paymentKey) AndAlso String.Equals(Me.name, memberPaymentMethod.name)
        End If
        Return False
    End Function
End Class
