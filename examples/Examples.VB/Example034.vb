Imports ixnoviaUniversal

''' <summary>
''' 034: zerlegt einen Dateinamen, prüft eine Zahl gegen Grenzen und gibt eine Meldung einer Meldungsdatei mit Argumenten aus.
''' </summary>
Public Class Example034

    Public Shared Function Run(args As String()) As Integer
        If args.Length < 4 Then
            Console.Error.WriteLine("Aufruf: 034 <Dateiname> <Zahl> <Meldungsdatei> <Meldungsnummer> [<Argumente>]")
            Return 2
        End If
        ' The name is split into folder, name body and extension, which are printed separately.
        Dim parts = Files.SplitFileName(args(0))
        Console.WriteLine("Ordner: " & parts.Path & ", Name: " & parts.FileNameBody & ", Endung: " & parts.Extension)
        ' The validator accepts whole numbers from 5 to 36000 with zero excluded, and "Zeitlimit"
        ' is the name it is given.
        Dim validator As New Validators.IntegerValidator("Zeitlimit") With {.LowerBound = 5, .UpperBound = 36000, .ZeroAllowed = False}
        Console.WriteLine(args(1) & " im Bereich 5-36000: " & validator.Validate(args(1)))
        Dim messenger As New Messenger()
        messenger.LoadMessageFile(args(2))
        ' CInt(args(3)) picks the message number and throws for non-numeric text. All arguments
        ' after the fourth are passed to Text as the message arguments.
        Console.WriteLine(messenger.Message(CInt(args(3))).Text(args.Skip(4).ToArray()))
        Return 0
    End Function

End Class
