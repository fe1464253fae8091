Imports quadaNia

''' <summary>
''' 027: rechnet jede Formel (ein Argument oder eine Zeile der Datei nach -f) mit allen eingebauten
''' Funktionen und Operatoren aus, z. B. "10 - 2 * 3", "not true", "ist leer """"".
''' </summary>
Public Class Example027

    Public Shared Function Run(args As String()) As Integer
        Dim formulas As IEnumerable(Of String) = args
        If args.Length = 2 AndAlso args(0) = "-f" Then formulas = IO.File.ReadAllLines(args(1)).Where(Function(l) l.Trim <> "")
        If Not formulas.Any() Then
            Console.Error.WriteLine("Aufruf: 027 <Formel> [<Formel> ...] | 027 -f <Datei mit einer Formel je Zeile>")
            Return 2
        End If
        Dim result As Integer = 0
        Using parser As New clsFormulaParser(Nothing, New List(Of clsFormulaParser.DefaultFunction) From {clsFormulaParser.DefaultFunction.All})
            For Each formula In formulas
                Try
                    Console.WriteLine(formula & " => " & parser.Parse(formula))
                Catch ex As Exception
                    Console.WriteLine(formula & " => Fehler: " & ex.Message)
                    result = 1
                End Try
            Next
        End Using
        Return result
    End Function

End Class
