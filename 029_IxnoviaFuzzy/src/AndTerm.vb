''' <summary>
''' Fuzzy AND: the minimum of both terms' degrees.
''' </summary>
<Serializable> Public Class AndTerm
    Inherits CombinedTerm

    Public Sub New()
    End Sub
    Public Sub New(left As ITerm, right As ITerm)
        MyBase.New(left, right)
    End Sub

    ''' <summary>
    ''' Appears between the operand names in CombinedTerm.ExplainWithNames, e.g. "(A UND B)".
    ''' </summary>
    Protected Overrides ReadOnly Property OperatorName As String = "UND"
    Protected Overrides ReadOnly Property ExplanationType As String = "AND"

    ''' <summary>
    ''' Degrees 0.3 and 0.8 give 0.3: the weaker operand decides.
    ''' </summary>
    Protected Overrides Function Combine(left As Double, right As Double) As Double
        Return Math.Min(left, right)
    End Function
End Class
