Imports LevenshteinDistance
Imports Xunit

Public Class P022_LevenshteinTests

    ''' <summary>
    ''' Cases cover a classic three-edit pair, an empty first string where the distance is the other
    ''' length, equality, and one case change, which counts as an edit.
    ''' </summary>
    <Theory>
    <InlineData("Kitten", "Sitting", 3)>
    <InlineData("", "abc", 3)>
    <InlineData("Haus", "Haus", 0)>
    <InlineData("Haus", "haus", 1)>
    Public Sub Distance(value1 As String, value2 As String, expected As Integer)
        ' The shared function and an instance must agree. The distance also sits in the
        ' bottom-right matrix cell, so the matrix indexes run up to the string lengths.
        Assert.Equal(expected, LevenshteinDistance.LevenshteinDistance.CalcLevenshteinDistance(value1, value2))
        Using ld As New LevenshteinDistance.LevenshteinDistance(value1, value2)
            Assert.Equal(expected, ld.Operations)
            Assert.Equal(expected, ld.Matrix(ld.MatrixRows, ld.MatrixColumns))
        End Using
    End Sub

    <Fact>
    Public Sub BackTrace_ListsTheEditSteps()
        Using ld As New LevenshteinDistance.LevenshteinDistance("Hund", "Mund!")
            ' Each step is rendered as its kind plus i and j. "Hund" to "Mund!" gives a replace at
            ' 1,1, three identical steps, then an insert at 4,5 for the "!".
            Dim steps = ld.GetBackTrace.Select(Function(t) t.ToString & t.i & t.j).ToList
            Assert.Equal({"Ersetzen11", "Identisch22", "Identisch33", "Identisch44", "Einfügen45"}, steps)
            ' The same instance is recomputed for a new pair. "ab" to "b" is one deletion at 1,0,
            ' then "b" matches at 2,1, for one operation.
            ld.UpdateDistance("ab", "b")
            Assert.Equal({"Löschen10", "Identisch21"}, ld.GetBackTrace.Select(Function(t) t.ToString & t.i & t.j).ToArray)
            Assert.Equal(1, ld.Operations)
        End Using
    End Sub

    <Fact>
    Public Sub RelativeDistance()
        ' The relative variant returns a fraction as Double, here 0.5 for two strings that share
        ' the prefix "abc".
        Assert.Equal(0.5, RelativeLevenshteinDistance.CalcLevenshteinDistance("abc", "abcde"))
        Using rld As New RelativeLevenshteinDistance("", "ab")
            Assert.Equal(2.0, rld.LevenshteinDistance)
            ' UpdateDistance returns the new relative value (0.25) in its result, while the
            ' instance's LevenshteinDistance keeps the 2.0 from the constructor.
            Dim info = rld.UpdateDistance("abcd", "abce")
            Assert.Equal(0.25, info.Operations)
            Assert.Equal(2.0, rld.LevenshteinDistance)
        End Using
    End Sub

    <Fact>
    Public Sub InvalidValuesThrow()
        ' A null input fails with ApplicationException, while two empty strings in the relative
        ' variant fail with ArgumentException instead.
        Assert.Throws(Of ApplicationException)(Function() New LevenshteinDistance.LevenshteinDistance(Nothing, "a"))
        Assert.Throws(Of ArgumentException)(Function() RelativeLevenshteinDistance.CalcLevenshteinDistance("", ""))
    End Sub

End Class
