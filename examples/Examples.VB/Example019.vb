Imports Ixnovia.Company.JTL.Connector

''' <summary>019: listet die Firmen einer JTL-Datenbank und exportiert die Belege eines Zeitraums
''' als NREI-Datei.
''' Aufruf: 019 &lt;Server&gt; &lt;Datenbank&gt; &lt;Benutzer&gt; &lt;Passwort&gt; &lt;Firmen, z.B. 1,2&gt; &lt;von&gt; &lt;bis&gt; &lt;Datei.nrei&gt; [verschluesselt]</summary>
Public Class Example019

    ''' <summary>
    ''' Returns 2 when fewer than eight arguments are given and 0 after the export. Connection, CInt
    ''' and CDate failures are not caught.
    ''' </summary>
    Public Shared Function Run(args As String()) As Integer
        If args.Length < 8 Then
            Console.Error.WriteLine("Aufruf: 019 <Server> <Datenbank> <Benutzer> <Passwort> <Firmen, z.B. 1,2> <von> <bis> <Datei.nrei> [verschluesselt]")
            Return 2
        End If
        Using connector As New Connector(args(0), args(1), args(2), args(3), 30)
            ' The companies are listed first, so the IDs needed for the fifth argument can be read
            ' from the output.
            For Each company As dtsJTL.tabJTLCompaniesRow In connector.GetJTLCompaniesAsDataTable()
                Console.WriteLine($"Firma {company.JTLCompanyID}: {company.JTLCompanyName}, {company.JTLCompanyCity}")
            Next
            ' Encryption is switched on only when a ninth argument equals "verschluesselt"
            ' exactly. Any other text, or a different case, leaves it off.
            connector.EncryptExportFile = args.Length > 8 AndAlso args(8) = "verschluesselt"
            connector.CallingAppName = "Examples.VB"
            ' "1,2" becomes the list [1, 2]. A non-numeric or empty entry, as in "1,,2", makes
            ' CInt throw InvalidCastException.
            Dim companyIds = args(4).Split(","c).Select(Function(id) CInt(id)).ToList()
            ' CDate parses both dates with the current culture.
            Dim count As Integer = connector.GetInvoicesAsNreiFile(companyIds, CDate(args(5)), CDate(args(6)), args(7))
            Console.WriteLine($"{count} Beleg(e) nach {args(7)} exportiert.")
        End Using
        Return 0
    End Function

End Class
