''' <summary>
''' Fuzzy OR: the maximum of both terms' degrees.
''' </summary>
<Serializable> Public Class OrTerm
    Implements ITerm

    Public Property Left As ITerm
    Public Property Right As ITerm

    Public Sub New()
    End Sub
    Public Sub New(left As ITerm, right As ITerm)
        Me.Left = left
        Me.Right = right
    End Sub

    Public Function ExplainWithNames() As String Implements ITerm.ExplainWithNames
        Return "(" & Left.ExplainWithNames & " ODER " & Right.ExplainWithNames & ")"
    End Function

    Public Function GetValue(fuzzySetValues As Dictionary(Of String, Double)) As Double Implements ITerm.GetValue
        Return Math.Max(Left.GetValue(fuzzySetValues), Right.GetValue(fuzzySetValues))
    End Function

    Public Sub Explain(inputFuzzyValues As Dictionary(Of String, Variable), fuzzySetValues As Dictionary(Of String, Double), currentLevel As Integer, explanations As List(Of Explanation), parent As Integer, id As Integer) Implements ITerm.Explain
        explanations.Add(New Explanation With {.Id = id, .Parent = parent, .Level = currentLevel + 1, .Name = ExplainWithNames(), .Type = "OR", .Value = GetValue(fuzzySetValues)})
        Left.Explain(inputFuzzyValues, fuzzySetValues, currentLevel + 1, explanations, id, Explanation.NextId(explanations))
        Right.Explain(inputFuzzyValues, fuzzySetValues, currentLevel + 1, explanations, id, Explanation.NextId(explanations))
    End Sub

    Public Function GetMappedFuzzySets() As List(Of FuzzySet) Implements ITerm.GetMappedFuzzySets
        Return Left.GetMappedFuzzySets.Concat(Right.GetMappedFuzzySets).ToList
    End Function

    Public Overloads Function Equals(other As ITerm) As Boolean Implements IEquatable(Of ITerm).Equals
        Dim term As OrTerm = TryCast(other, OrTerm)
        Return term IsNot Nothing AndAlso Left.Equals(term.Left) AndAlso Right.Equals(term.Right)
    End Function
End Class
