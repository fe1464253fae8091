''' <summary>
''' Fuzzy OR: the maximum of both terms' degrees.
''' </summary>
<Serializable> Public Class OrTerm
    Inherits CombinedTerm

    Public Sub New()
    End Sub
    Public Sub New(left As ITerm, right As ITerm)
        MyBase.New(left, right)
    End Sub

    ''' <summary>
    ''' Appears between the operand names, e.g. "(A ODER B)".
    ''' </summary>
    Protected Overrides ReadOnly Property OperatorName As String = "ODER"
    Protected Overrides ReadOnly Property ExplanationType As String = "OR"

    ''' <summary>
    ''' Degrees 0.3 and 0.8 give 0.8: the stronger operand decides, the counterpart of AndTerm.
    ''' </summary>
    Protected Overrides Function Combine(left As Double, right As Double) As Double
        Return Math.Max(left, right)
    End Function
End Class
