''' <summary>
''' 022: Levenshtein-Distanz, relative Distanz und die Bearbeitungsschritte zwischen zwei Werten.
''' </summary>
Public Class Example022

    ''' <summary>
    ''' Exactly two arguments are accepted; any other count prints the usage and returns 2.
    ''' </summary>
    Public Shared Function Run(args As String()) As Integer
        If args.Length <> 2 Then
            Console.Error.WriteLine("Aufruf: 022 <Wert1> <Wert2>")
            Return 2
        End If
        Using distance As New LevenshteinDistance.RelativeLevenshteinDistance(args(0), args(1))
            Console.WriteLine("Distanz: " & distance.Operations & ", relativ: " & distance.LevenshteinDistance.ToString("0.###"))
            For Each t In distance.GetBackTrace
                ' Backtrace indices are 1-based positions in the strings. t.i = 1 prints
                ' args(0)(0), the first character, and index 0 means no character, which is
                ' printed as a space.
                Dim c1 = If(t.i > 0, args(0)(t.i - 1), " "c)
                Dim c2 = If(t.j > 0, args(1)(t.j - 1), " "c)
                Console.WriteLine("  " & t.ToString.PadRight(10) & " " & c1 & " -> " & c2)
            Next
        End Using
        Return 0
    End Function

End Class
