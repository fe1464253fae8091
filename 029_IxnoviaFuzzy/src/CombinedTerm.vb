''' <summary>
''' A premise term that combines two terms' degrees (AndTerm, OrTerm); each kind names its operator and
''' how it combines the degrees.
''' </summary>
<Serializable> Public MustInherit Class CombinedTerm
    Implements ITerm

    Public Property Left As ITerm
    Public Property Right As ITerm

    ''' <summary>
    ''' Leaves Left and Right Nothing; both must be set before any other member runs.
    ''' </summary>
    Protected Sub New()
    End Sub
    Protected Sub New(left As ITerm, right As ITerm)
        Me.Left = left
        Me.Right = right
    End Sub

    ''' <summary>The operator as ExplainWithNames shows it ("UND").</summary>
    Protected MustOverride ReadOnly Property OperatorName As String
    ''' <summary>The explanation type ("AND").</summary>
    Protected MustOverride ReadOnly Property ExplanationType As String
    Protected MustOverride Function Combine(left As Double, right As Double) As Double

    Public Function ExplainWithNames() As String Implements ITerm.ExplainWithNames
        ' The recursion parenthesises every nested term, e.g. "((A UND B) ODER C)".
        Return "(" & Left.ExplainWithNames & " " & OperatorName & " " & Right.ExplainWithNames & ")"
    End Function

    ''' <summary>
    ''' Both operands read the same degrees, keyed by fuzzy set name, and Combine merges them.
    ''' </summary>
    Public Function GetValue(fuzzySetValues As Dictionary(Of String, Double)) As Double Implements ITerm.GetValue
        Return Combine(Left.GetValue(fuzzySetValues), Right.GetValue(fuzzySetValues))
    End Function

    Public Sub Explain(inputFuzzyValues As Dictionary(Of String, Variable), fuzzySetValues As Dictionary(Of String, Double), currentLevel As Integer, explanations As List(Of Explanation), parent As Integer, id As Integer) Implements ITerm.Explain
        ' This entry is added before its children, so NextId for Left already sees this id.
        explanations.Add(New Explanation With {.Id = id, .Parent = parent, .Level = currentLevel + 1, .Name = ExplainWithNames(), .Type = ExplanationType, .Value = GetValue(fuzzySetValues)})
        ' Right's id is fetched only after Left's subtree is appended. With this entry at 5 and
        ' Left a FuzzySetTerm taking 6 and 7, Right starts at 8.
        Left.Explain(inputFuzzyValues, fuzzySetValues, currentLevel + 1, explanations, id, Explanation.NextId(explanations))
        Right.Explain(inputFuzzyValues, fuzzySetValues, currentLevel + 1, explanations, id, Explanation.NextId(explanations))
    End Sub

    Public Function GetMappedFuzzySets() As List(Of FuzzySet) Implements ITerm.GetMappedFuzzySets
        ' A set used in both operands appears twice.
        Return Left.GetMappedFuzzySets.Concat(Right.GetMappedFuzzySets).ToList
    End Function

    Public Overloads Function Equals(other As ITerm) As Boolean Implements IEquatable(Of ITerm).Equals
        Dim term As CombinedTerm = TryCast(other, CombinedTerm)
        ' Runtime types must match, so an AndTerm never equals an OrTerm over the same operands.
        Return term IsNot Nothing AndAlso term.GetType() Is Me.GetType() AndAlso Left.Equals(term.Left) AndAlso Right.Equals(term.Right)
    End Function
End Class
