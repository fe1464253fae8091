Imports System.Globalization
Imports Ixnovia.Fuzzy
Imports Xunit

''' <summary>
''' 029 Fuzzy: a two-input regulator (Temperatur, Feuchte) with an AND rule and an OR/NOT rule whose output
''' sets do not overlap, so the centroid can be worked out by hand.
''' </summary>
Public Class P029_FuzzyTests

    ''' <summary>
    ''' Reads the ParamArray as consecutive (x, y) pairs. For example, Points(0, 0, 1, 1) gives
    ''' (0,0) and (1,1). An odd count makes xy(i + 1) run past the end and throw.
    ''' </summary>
    Private Shared Function Points(ParamArray xy As Double()) As List(Of SupportingPoint)
        Dim list As New List(Of SupportingPoint)
        For i As Integer = 0 To xy.Length - 1 Step 2
            list.Add(New SupportingPoint(xy(i), xy(i + 1)))
        Next
        Return list
    End Function

    ''' <summary>
    ''' The same trocken instance is used in both rules. The output sets "hoch" (50..100, peak 75)
    ''' and "niedrig" (0..50, peak 25) meet only at x 50, where both are 0, so their clipped areas
    ''' never overlap.
    ''' </summary>
    Private Shared Function CreateRegulator() As Regulator
        Dim kalt As New FuzzySet("kalt", "Temperatur", Points(-10, 0, 0, 1, 20, 0))
        Dim warm As New FuzzySet("warm", "Temperatur", Points(0, 0, 20, 1, 40, 0))
        Dim trocken As New FuzzySet("trocken", "Feuchte", Points(-1, 0, 0, 1, 50, 0))
        Return New Regulator(New List(Of Implication) From {
            New Implication("R1", New AndTerm(New FuzzySetTerm(kalt), New FuzzySetTerm(trocken)), New PointSet("hoch", Points(50, 0, 75, 1, 100, 0))),
            New Implication("R2", New OrTerm(New FuzzySetTerm(warm), New NotTerm(New FuzzySetTerm(trocken))), New PointSet("niedrig", Points(0, 0, 25, 1, 50, 0)))},
            New List(Of Variable) From {New Variable("Temperatur", "", 0), New Variable("Feuchte", "", 0)})
    End Function

    ''' <summary>
    ''' Each dictionary key equals the name of its Variable, matching the names the regulator was
    ''' built with.
    ''' </summary>
    Private Shared Function Inputs(temperatur As Double, feuchte As Double) As Dictionary(Of String, Variable)
        Return New Dictionary(Of String, Variable) From {{"Temperatur", New Variable("Temperatur", "", temperatur)}, {"Feuchte", New Variable("Feuchte", "", feuchte)}}
    End Function

    ''' <summary>
    ''' At input 5 and 30: kalt falls from 1 at 0 to 0 at 20, giving (20-5)/20 = 0.75. Warm rises
    ''' from 0 to 20, giving 5/20 = 0.25. Trocken falls from 0 to 50, giving (50-30)/50 = 0.4. The
    ''' expected result is 1725/37, about 46.6216.
    ''' </summary>
    <Fact>
    Public Sub Fuzzy_GivesCentroidOfTheClippedOutputSets()
        ' kalt 0.75, warm 0.25, trocken 0.4: R1 = min(0.75, 0.4) clips "hoch" at 0.4 (area 16, centroid 75),
        ' R2 = max(0.25, 1 - 0.4) clips "niedrig" at 0.6 (area 21, centroid 25).
        Assert.Equal((25 * 21 + 75 * 16) / 37.0, CreateRegulator().Fuzzy(Inputs(5, 30)), 9)
    End Sub

    <Fact>
    Public Sub Explain_ListsResultRulesTermsSetsAndInputsAsTree()
        ' Each row is flattened to "Id/Parent/Level Type Name Value". The value is rounded to four
        ' places with invariant culture, so the decimal point is a dot.
        Dim lines = CreateRegulator().Explain(Inputs(5, 30)).Select(Function(e) e.Id & "/" & e.Parent & "/" & e.Level & " " & e.Type & " " & e.Name & " " & Math.Round(e.Value, 4).ToString(CultureInfo.InvariantCulture))
        ' Rule k gets the id block k*1000, and its nodes are numbered depth first. The root REG
        ' has id 0, parent 0 and an empty name, which leaves two spaces. The NOT node holds 1 -
        ' 0.4 = 0.6 above the trocken degree it negates.
        Assert.Equal({"0/0/0 REG  46.6216",
                      "1000/0/1 IMPL R1 0.4", "1001/1000/2 AND (kalt UND trocken) 0.4",
                      "1002/1001/3 FS kalt 0.75", "1003/1002/4 VAR Temperatur 5",
                      "1004/1001/3 FS trocken 0.4", "1005/1004/4 VAR Feuchte 30",
                      "2000/0/1 IMPL R2 0.6", "2001/2000/2 OR (warm ODER NICHT trocken) 0.6",
                      "2002/2001/3 FS warm 0.25", "2003/2002/4 VAR Temperatur 5",
                      "2004/2001/3 NOT NICHT trocken 0.6", "2005/2004/4 FS trocken 0.4", "2006/2005/5 VAR Feuchte 30"}, lines)
    End Sub

    <Fact>
    Public Sub Fuzzy_MissingInput_NamesTheInput()
        ' Only Temperatur is passed, so evaluation must stop and report Feuchte by name.
        Dim ex = Assert.Throws(Of InputVariableException)(Function() CreateRegulator().Fuzzy(New Dictionary(Of String, Variable) From {{"Temperatur", New Variable("Temperatur", "", 5)}}))
        Assert.Equal("Feuchte", ex.VariableName)
        Assert.Equal("Die Eingangsvariable Feuchte wurde nicht an den Fuzzyregler übergeben.", ex.Message)
    End Sub

    <Fact>
    Public Sub ToXml_FromXml_KeepsRulesAndSharedSets()
        Dim reg = CreateRegulator()
        Dim copy = Regulator.FromXml(reg.ToXml())
        ' "trocken" stands in both rules: it must come back as one set, or its degree would be keyed twice.
        Assert.Equal(reg.ToString(), copy.ToString())
        ' Equal on two doubles without a precision demands bit-identical results, so the restored
        ' regulator must evaluate exactly as the original does.
        Assert.Equal(reg.Fuzzy(Inputs(5, 30)), copy.Fuzzy(Inputs(5, 30)))
    End Sub

    <Fact>
    Public Sub PointSet_RejectsInvalidPoints()
        ' A single point is refused as not a valid set, and two points sharing x 1 are refused as
        ' not a unique mapping.
        Assert.Throws(Of NoValidFuzzySetException)(Function() New PointSet("p", Points(0, 0)))
        Assert.Throws(Of NotUniqueMappingException)(Function() New PointSet("p", Points(0, 0, 1, 1, 1, 0.5, 2, 0)))
        Dim ps As New PointSet("p", Points(0, 0, 1, 1, 2, 0))
        ' A y above 1 is refused with this message, even though x 1.5 lies inside the set.
        Assert.Equal("Die y-Koordinate muss zwischen 0 und 1 liegen.", Assert.Throws(Of NoValidFuzzySetException)(Sub() ps.Add(New SupportingPoint(1.5, 1.2))).Message)
        Assert.Throws(Of NotUniqueMappingException)(Sub() ps.Add(New SupportingPoint(1, 0.5)))
        ' Points outside the set's current x range 0..2 are refused on either side.
        Assert.Throws(Of NoValidFuzzySetException)(Sub() ps.Add(New SupportingPoint(3, 0.5)))
        Assert.Throws(Of NoValidFuzzySetException)(Sub() ps.Add(New SupportingPoint(-1, 0.5)))
        ' A first point with y 0.5 makes the list invalid. Unordered input such as
        ' (2,0),(0,0),(1,1) is still accepted.
        Assert.False(PointSet.ValidatePoints(Points(0, 0.5, 1, 0)))
        Assert.False(PointSet.ValidatePoints(Points(0, 0, 1, 1, 1, 0.5, 2, 0)))
        Assert.True(PointSet.ValidatePoints(Points(2, 0, 0, 0, 1, 1)))
        ' The refused Adds leave ps with its original three points.
        Assert.Equal(3, ps.Points.Count)
    End Sub

    <Fact>
    Public Sub MergeSets_TakesMaximumWithCrossingPoint()
        ' Set a falls as y = 2 - x on 1..2 and set b rises as y = x - 1. Their maximum switches at
        ' the crossing x 1.5, y 0.5, which is inserted as an extra point.
        Dim merged = PointSet.MergeSets(New PointSet("a", Points(0, 0, 1, 1, 2, 0)), New PointSet("b", Points(1, 0, 2, 1, 3, 0)))
        Assert.Equal({"0:0", "1:1", "1.5:0.5", "2:1", "3:0"}, merged.Points.Select(Function(p) p.X.ToString(CultureInfo.InvariantCulture) & ":" & p.Y.ToString(CultureInfo.InvariantCulture)))
        ' At 2.25 the merge follows b's falling side, 3 - 2.25 = 0.75.
        Assert.Equal(0.75, merged.GetMappedValue(2.25), 9)
        ' A set that starts with y 1 at the common lowest x gives the merge its value there.
        merged = PointSet.MergeSets(New PointSet("c", Points(0, 0, 2, 1, 4, 0)), New PointSet("d", Points(0, 1, 1, 0)))
        Assert.Equal(1.0, merged.Points(0).Y)
    End Sub

    <Fact>
    Public Sub PointsFromSigmoidalFunction_GivesValidSCurve()
        Dim points = PointSet.PointsFromSigmoidalFunction(0, 10, 0.25, 4, False, False)
        ' The curve is framed by extra points at -0.1 and 10.1 with y 0, so the set starts and
        ' ends at 0 outside the 0..10 span.
        Assert.Equal({"-0.1:0", "0:0", "2.5:0", "5:0.5", "7.5:1", "10:1", "10.1:0"}, points.Select(Function(p) p.X.ToString(CultureInfo.InvariantCulture) & ":" & p.Y.ToString(CultureInfo.InvariantCulture)))
        ' 6.25 lies halfway between (5, 0.5) and (7.5, 1), so linear interpolation gives 0.75.
        Assert.Equal(0.75, New FuzzySet("s", "x", points).GetMappedValue(6.25), 9)
    End Sub

End Class
