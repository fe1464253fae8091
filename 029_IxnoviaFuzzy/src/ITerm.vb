''' <summary>
''' Premise term: GetValue derives a degree from fuzzy-set values keyed by name, Explain appends
''' explanation entries, and GetMappedFuzzySets lists the sets it refers to.
''' </summary>
Public Interface ITerm
    Inherits IEquatable(Of ITerm)
    Function ExplainWithNames() As String
    Function GetValue(fuzzySetValues As Dictionary(Of String, Double)) As Double
    Sub Explain(inputFuzzyValues As Dictionary(Of String, Variable), fuzzySetValues As Dictionary(Of String, Double), currentLevel As Integer, explanations As List(Of Explanation), parent As Integer, id As Integer)
    Function GetMappedFuzzySets() As List(Of FuzzySet)
End Interface
