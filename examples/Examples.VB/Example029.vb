Imports Ixnovia.Fuzzy

''' <summary>
''' 029 Fuzzy: evaluates a small fan regulator (Temperatur and Feuchte to Lüfterstufe) for the inputs on
''' the command line and prints the result and its explanation. With a file name the regulator is read
''' from that XML file if it exists, else written to it.
''' Aufruf: Examples.VB.exe 029 &lt;Temperatur&gt; &lt;Feuchte&gt; [regler.xml]
''' </summary>
Public Class Example029

    Public Shared Function Run(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("Aufruf: Examples.VB.exe 029 <Temperatur> <Feuchte> [regler.xml]")
            Return 2
        End If
        Dim reg As Regulator = CreateRegulator()
        If args.Length > 2 Then
            If IO.File.Exists(args(2)) Then
                reg = Regulator.FromXml(IO.File.ReadAllText(args(2)))
            Else
                IO.File.WriteAllText(args(2), reg.ToXml())
                Console.WriteLine("Regler gespeichert: " & args(2))
            End If
        End If
        Dim inputs As New Dictionary(Of String, Variable) From {
            {"Temperatur", New Variable("Temperatur", "Temperatur in °C", Double.Parse(args(0)))},
            {"Feuchte", New Variable("Feuchte", "relative Luftfeuchte in %", Double.Parse(args(1)))}}
        Console.WriteLine(reg.ToString())
        Console.WriteLine("Lüfterstufe: " & reg.Fuzzy(inputs).ToString("0.0000"))
        For Each e As Explanation In reg.Explain(inputs)
            Console.WriteLine(New String(" "c, e.Level * 2) & e.Type & " = " & e.Value.ToString("0.0000") & "  " & e.Name)
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Hoch if it is cold and dry, niedrig if it is warm or not dry.
    ''' </summary>
    Private Shared Function CreateRegulator() As Regulator
        Dim kalt As New FuzzySet("kalt", "Temperatur", New List(Of SupportingPoint) From {New SupportingPoint(-10, 0), New SupportingPoint(0, 1), New SupportingPoint(20, 0)})
        Dim warm As New FuzzySet("warm", "Temperatur", New List(Of SupportingPoint) From {New SupportingPoint(0, 0), New SupportingPoint(20, 1), New SupportingPoint(40, 0)})
        Dim trocken As New FuzzySet("trocken", "Feuchte", New List(Of SupportingPoint) From {New SupportingPoint(-1, 0), New SupportingPoint(0, 1), New SupportingPoint(50, 0)})
        Dim niedrig As New PointSet("niedrig", New List(Of SupportingPoint) From {New SupportingPoint(0, 0), New SupportingPoint(25, 1), New SupportingPoint(50, 0)})
        Dim hoch As New PointSet("hoch", New List(Of SupportingPoint) From {New SupportingPoint(50, 0), New SupportingPoint(75, 1), New SupportingPoint(100, 0)})
        Return New Regulator(New List(Of Implication) From {
            New Implication("R1", New AndTerm(New FuzzySetTerm(kalt), New FuzzySetTerm(trocken)), hoch),
            New Implication("R2", New OrTerm(New FuzzySetTerm(warm), New NotTerm(New FuzzySetTerm(trocken))), niedrig)},
            New List(Of Variable) From {New Variable("Temperatur", "Temperatur in °C", 0), New Variable("Feuchte", "relative Luftfeuchte in %", 0)})
    End Function

End Class
