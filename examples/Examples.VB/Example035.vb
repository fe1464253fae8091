Imports Ixnovia.GUI.SplashScreen

''' <summary>
''' 035: zeigt den Startbildschirm mit Produktangaben; er schließt sich nach den angegebenen Sekunden (0: erst durch den Benutzer).
''' </summary>
Public Class Example035

    Public Shared Function Run(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("Aufruf: 035 <Produkt> <Sekunden>")
            Return 2
        End If
        Using splash As New SplashForm(args(0), "", "1.0.0", "", "", CInt(args(1)), "", IO.Path.GetTempPath())
            splash.ShowDialog()
        End Using
        Return 0
    End Function

End Class
