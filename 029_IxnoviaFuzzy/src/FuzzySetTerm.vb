''' <summary>
''' The simplest premise: the degree of one fuzzy set.
''' </summary>
<Serializable> Public Class FuzzySetTerm
    Implements ITerm

    Public Property FuzzySet As FuzzySet

    Public Sub New()
    End Sub
    Public Sub New(fuzzySet As FuzzySet)
        Me.FuzzySet = fuzzySet
    End Sub

    Public Function ExplainWithNames() As String Implements ITerm.ExplainWithNames
        ' Only the set's name, so it appears bare inside combined terms, e.g. "(A UND B)".
        Return FuzzySet.Name
    End Function

    Public Function GetValue(fuzzySetValues As Dictionary(Of String, Double)) As Double Implements ITerm.GetValue
        ' Reads the degree precomputed under the set's name. A name missing from the dictionary
        ' throws KeyNotFoundException.
        Return fuzzySetValues(FuzzySet.Name)
    End Function

    ''' <summary>
    ''' Appends the "FS" entry with the set's degree and below it the "VAR" entry with the input value.
    ''' </summary>
    Public Sub Explain(inputFuzzyValues As Dictionary(Of String, Variable), fuzzySetValues As Dictionary(Of String, Double), currentLevel As Integer, explanations As List(Of Explanation), parent As Integer, id As Integer) Implements ITerm.Explain
        explanations.Add(New Explanation With {.Id = id, .Parent = parent, .Level = currentLevel + 1, .Name = FuzzySet.Name, .Type = "FS", .Value = GetValue(fuzzySetValues)})
        ' This entry takes id + 1 as the child of the FS entry, so a leaf uses two consecutive
        ' ids, e.g. 6 and 7 for id 6.
        explanations.Add(New Explanation With {.Id = id + 1, .Parent = id, .Level = currentLevel + 2, .Name = FuzzySet.InputVariableName, .Type = "VAR", .Value = inputFuzzyValues(FuzzySet.InputVariableName).Value})
    End Sub

    Public Function GetMappedFuzzySets() As List(Of FuzzySet) Implements ITerm.GetMappedFuzzySets
        ' A one-element list, which combined terms concatenate.
        Return New List(Of FuzzySet) From {FuzzySet}
    End Function

    Public Overloads Function Equals(other As ITerm) As Boolean Implements IEquatable(Of ITerm).Equals
        Dim term As FuzzySetTerm = TryCast(other, FuzzySetTerm)
        ' The set is compared by reference, so two equal-looking sets that are different objects
        ' do not match.
        Return term IsNot Nothing AndAlso term.FuzzySet Is FuzzySet
    End Function
End Class
