''' <summary>
''' Treats two referrers as equal when their Decimal ids hold equal values, so 3.0 and 3.00 match
''' and also share a hash code; a Nothing argument on either side compares unequal, even Nothing
''' against Nothing.
''' </summary>
Friend Class OrderReferrerComparer
    Implements IEqualityComparer(Of OrderReferrer)

    Public Overloads Function Equals(ByVal x As OrderReferrer, ByVal y As OrderReferrer) As Boolean Implements IEqualityComparer(Of OrderReferrer).Equals
        Return If(x Is Nothing Or y Is Nothing, False, x.id.Equals(y.id))
    End Function

    Public Overloads Function GetHashCode(ByVal obj As OrderReferrer) As Integer Implements IEqualityComparer(Of OrderReferrer).GetHashCode
        Return obj.id.GetHashCode()
    End Function

End Class
