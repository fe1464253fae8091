Imports briviBex
Imports jaldeTec

''' <summary>018: PayPal-Kontoauszug eines Zeitraums über die SOAP-API herunterladen, als Datei schreiben und
''' ausgeben: 018 adresse benutzer passwort signatur von bis datei [WÄHRUNG=Startsaldo ...]</summary>
Public Class Example018

    ''' <summary>
    ''' Exit codes are 2 for too few arguments, 1 for either caught PayPal exception and 0 on
    ''' success. Parse errors in dates or balances are not caught.
    ''' </summary>
    Public Shared Function Run(args As String()) As Integer
        If args.Length < 7 Then
            Console.Error.WriteLine("Aufruf: 018 <Adresse> <Benutzer> <Passwort> <Signatur> <von> <bis> <Datei> [EUR=100,00 USD=0 ...]")
            Return 2
        End If
        ' Each argument after the seventh is split at "=". For example, "EUR=100,00" gives
        ' currency EUR and Decimal.Parse("100,00") under the current culture, which is 100 under a
        ' German culture. An argument without "=" makes the index (1) throw
        ' IndexOutOfRangeException.
        Dim balances = args.Skip(7).Select(Function(a) New PayPalClientBalance(a.Split("="c)(0), Decimal.Parse(a.Split("="c)(1)))).ToList()
        ' Without any balance arguments, a single EUR start balance of zero is passed.
        If balances.Count = 0 Then balances.Add(New PayPalClientBalance("EUR", 0D))
        ' Password and signature reach the client only as secure strings, never as plain text
        ' arguments.
        Dim password = ixnoviaSecureString.ConvertToSecureString(args(2)), signature = ixnoviaSecureString.ConvertToSecureString(args(3))
        ' Eine http-Adresse (Stand-in) braucht eine Bindung ohne Transportsicherheit, die Live-Adresse die des Clients.
        Dim client = If(args(0).StartsWith("http:"),
            New PayPalClient(args(1), password, signature, "", New ServiceModel.BasicHttpBinding With {.MaxReceivedMessageSize = Integer.MaxValue},
                             3, TimeZoneInfo.Local, "", 0, "", ""),
            New PayPalClient(args(1), password, signature))
        ' The endpoint is assigned after construction in both branches, so the address in args(0)
        ' is the one used either way.
        client.PayPalEndpoint = args(0)
        ' The handler ignores min and max and prints only the message.
        AddHandler client.ProcessInit, Sub(min, max, message) Console.WriteLine("  " & message)
        Try
            ' result.data and result.log are only counted here, while the file at args(6) holds
            ' the output.
            Dim result = client.GetPayPalTransactionFile(Date.Parse(args(4)), Date.Parse(args(5)), balances, args(6))
            Console.WriteLine($"{result.data.Count} Buchungen, {result.log.Count} Protokolleinträge, Datei {args(6)}:")
            ' The written file is read back with code page 1252 and echoed unchanged to the
            ' console.
            Console.Write(IO.File.ReadAllText(args(6), Text.Encoding.GetEncoding(1252)))
        Catch ex As PayPalClient.PayPalRemoteException
            Console.WriteLine("Fehler von PayPal: " & ex.Message & vbCrLf & ex.Details)
            Return 1
        Catch ex As PayPalClient.PayPalClientException
            Console.WriteLine("Fehler: " & ex.Message)
            Return 1
        End Try
        Return 0
    End Function

End Class
