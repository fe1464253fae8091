''' <summary>
''' A rule: if Premise then Conclusion. The rule's output set is the conclusion clipped at the
''' premise's degree (minimum implication).
''' </summary>
<Serializable> Public Class Implication
    Public Property Name As String
    Public Property Premise As ITerm
    Public Property Conclusion As PointSet

    Public Sub New()
    End Sub
    Public Sub New(name As String, premise As ITerm, conclusion As PointSet)
        Me.Name = name
        Me.Premise = premise
        Me.Conclusion = conclusion
    End Sub

    ''' <summary>
    ''' Every point of the conclusion with y limited to the degree, plus the x where a segment
    ''' crosses the degree. Example: the triangle (0,0) (1,1) (2,0) at degree 0.5 gives
    ''' (0,0) (0.5,0.5) (1,0.5) (1.5,0.5) (2,0).
    ''' </summary>
    Public Function CreateImplicationSet(degree As Double) As PointSet
        Dim points As New List(Of SupportingPoint)
        For i As Integer = 0 To Conclusion.Points.Count - 1
            Dim point As SupportingPoint = Conclusion.GetSupportingPoint(i)
            If i > 0 Then
                Dim previous As SupportingPoint = Conclusion.GetSupportingPoint(i - 1)
                If (previous.Y - degree) * (point.Y - degree) < 0 Then
                    points.Add(New SupportingPoint(previous.X + (degree - previous.Y) * (point.X - previous.X) / (point.Y - previous.Y), degree))
                End If
            End If
            points.Add(New SupportingPoint(point.X, Math.Min(point.Y, degree)))
        Next
        Return New PointSet(Name, points)
    End Function

    ''' <summary>
    ''' Appends the rule's "IMPL" entry with the premise degree one level below currentLevel, then
    ''' the premise's entries below it.
    ''' </summary>
    Public Sub Explain(inputFuzzyValues As Dictionary(Of String, Variable), fuzzySetValues As Dictionary(Of String, Double), currentLevel As Integer, explanations As List(Of Explanation), parent As Integer, id As Integer)
        explanations.Add(New Explanation With {.Id = id, .Parent = parent, .Level = currentLevel + 1, .Name = Name, .Type = "IMPL", .Value = Premise.GetValue(fuzzySetValues)})
        Premise.Explain(inputFuzzyValues, fuzzySetValues, currentLevel + 1, explanations, id, id + 1)
    End Sub

    Public Overrides Function ToString() As String
        Return Name & ": WENN " & Premise.ExplainWithNames & " DANN " & Conclusion.ToString
    End Function
End Class
