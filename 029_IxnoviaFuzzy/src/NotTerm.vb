''' <summary>
''' Fuzzy NOT: one minus the term's degree.
''' </summary>
<Serializable> Public Class NotTerm
    Implements ITerm

    Public Property Term As ITerm

    Public Sub New()
    End Sub
    Public Sub New(term As ITerm)
        Me.Term = term
    End Sub

    Public Function ExplainWithNames() As String Implements ITerm.ExplainWithNames
        ' No parentheses are added, since a combined operand brings its own, e.g. "NICHT (A UND
        ' B)".
        Return "NICHT " & Term.ExplainWithNames
    End Function

    Public Function GetValue(fuzzySetValues As Dictionary(Of String, Double)) As Double Implements ITerm.GetValue
        ' Degree 0.3 gives 0.7, and degrees in 0..1 stay in 0..1.
        Return 1 - Term.GetValue(fuzzySetValues)
    End Function

    Public Sub Explain(inputFuzzyValues As Dictionary(Of String, Variable), fuzzySetValues As Dictionary(Of String, Double), currentLevel As Integer, explanations As List(Of Explanation), parent As Integer, id As Integer) Implements ITerm.Explain
        explanations.Add(New Explanation With {.Id = id, .Parent = parent, .Level = currentLevel + 1, .Name = ExplainWithNames(), .Type = "NOT", .Value = GetValue(fuzzySetValues)})
        ' The single child can take id + 1 because nothing else was appended since this entry. A
        ' FuzzySetTerm child then uses id + 1 and id + 2.
        Term.Explain(inputFuzzyValues, fuzzySetValues, currentLevel + 1, explanations, id, id + 1)
    End Sub

    Public Function GetMappedFuzzySets() As List(Of FuzzySet) Implements ITerm.GetMappedFuzzySets
        ' Passes the operand's sets through, since negation maps no set of its own.
        Return Term.GetMappedFuzzySets
    End Function

    Public Overloads Function Equals(other As ITerm) As Boolean Implements IEquatable(Of ITerm).Equals
        Dim notTerm As NotTerm = TryCast(other, NotTerm)
        ' Only another NotTerm matches, and the operands compare through their own Equals.
        Return notTerm IsNot Nothing AndAlso Term.Equals(notTerm.Term)
    End Function
End Class
