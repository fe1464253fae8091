Imports System.IO
Imports System.ServiceModel
Imports briviBex
Imports jaldeTec
Imports Xunit

''' <summary>
''' 018 PayPal client against the PayPal SOAP handler of the web stand-in (stubs/WebStandIn, account of
''' Data/PayPal/accounts.txt, transactions of haendler.txt). The password holds characters outside ASCII, so the
''' credentials only match when 031's SecureString conversion gives the text back unchanged.
''' </summary>
Public Class P018_PayPalClientTests

    Private Const Benutzer As String = "haendler_api1.haendler.example"
    Private Const Passwort As String = "Geheim-Ü8!§"
    Private Const Signatur As String = "A7c9Xq2LmZp0Rt5VbN3kJh6Gf1DsW4eY8uIoP2aS"

    ''' <summary>
    ''' The password is optional so the error test can pass a wrong one. The local time zone given
    ''' here is the one the statement test converts its expected times into.
    ''' </summary>
    Private Shared Function NewClient(server As WebStandIn.WebServer, Optional password As String = Passwort) As PayPalClient
        ' http needs a binding without transport security; no retries, so an error shows at once.
        Dim client As New PayPalClient(Benutzer, ixnoviaSecureString.ConvertToSecureString(password), ixnoviaSecureString.ConvertToSecureString(Signatur),
                                       "", New BasicHttpBinding With {.MaxReceivedMessageSize = Integer.MaxValue}, 0, TimeZoneInfo.Local, "", 0, "", "")
        ' The endpoint points at the "paypal/" path of this test's own server and is set before
        ' any download.
        client.PayPalEndpoint = server.BaseAddress & "paypal/"
        Return client
    End Function

    ''' <summary>
    ''' Entries are read as currency and amount pairs, so Balances("EUR", 100D, "USD", 0D) gives EUR
    ''' 100 and USD 0. Because of the integer division, an odd last entry is dropped.
    ''' </summary>
    Private Shared Function Balances(ParamArray entries As Object()) As List(Of PayPalClientBalance)
        Return Enumerable.Range(0, entries.Length \ 2).Select(Function(i) New PayPalClientBalance(CStr(entries(2 * i)), CDec(entries(2 * i + 1)))).ToList()
    End Function

    <Fact>
    Public Sub Kontoauszug_UeberMehrereTage_MitDeutschenArtenUndSaldenJeWaehrung()
        ' GetTempFileName creates an empty file, and Finally deletes it whether or not the
        ' assertions pass.
        Dim file = Path.GetTempFileName()
        Try
            Using server = WebStandIn.WebServer.Start()
                Dim result = NewClient(server).GetPayPalTransactionFile(#3/1/2024#, #3/6/2024#, Balances("EUR", 100D, "USD", 0D), file)
                Assert.Equal(7, result.data.Count)
            End Using
            ' The file is read after the server has stopped, as Windows-1252, so the umlauts in
            ' the header and in the types come through.
            Dim lines = IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(1252))
            Assert.StartsWith("Datum" & vbTab & "Zeit" & vbTab & "Zeitzone" & vbTab & "Name" & vbTab & "Art" & vbTab & "Währung" & vbTab, lines(0))
            ' Each line is split at tabs, and the surrounding double quotes are trimmed from every
            ' field. Rows run newest first, while the balances run forward per currency from the
            ' start balances. For EUR: 100 + 19,32 = 119,32, - 14,65 = 104,67, - 50,00 = 54,67, -
            ' 30,00 = 24,67, + 11,59 = 36,26. For USD: 0 + 54,10 = 54,10, - 40,00 = 14,10.
            Dim rows = lines.Skip(1).Select(Function(l) l.Split(vbTab(0)).Select(Function(c) c.Trim(""""c)).ToArray()).ToList()
            ' ID | Name | Art | Währung | Netto | An | Referenz | Rechnung | Guthaben | Auswirkung, newest first. Left out:
            ' an authorization, a pending payment and a reserve hold; the bank transfer has no details (error 10004).
            Assert.Equal({
                "7PG83391WE2254106|Lisa Lehmann|Zahlung aus ausstehendem Guthaben|EUR|11,59|verkauf@haendler.example||R-1004|36,26|Gutschrift",
                "5LD20943VS6632871|Sparkasse|Abbuchung auf Bankkonto|EUR|-30,00||||24,67|Lastschrift",
                "2CW58036RT1175548|Supplier Ltd.|Zahlung für Expresskaufabwicklung gesendet|USD|-40,00|sales@supplier.example||INV-77|14,10|Lastschrift",
                "8HN14870QB9963325|von Euro|Währungsumrechnung|USD|54,10|verkauf@haendler.example|0JM66214PA5580219||54,10|Gutschrift",
                "0JM66214PA5580219|In US-Dollar|Währungsumrechnung|EUR|-50,00|verkauf@haendler.example|||54,67|Lastschrift",
                "6EA40158LM7721093|Erika Musterfrau|Rückzahlung|EUR|-14,65|verkauf@haendler.example|3RB2947561LK0831A|R-0990|104,67|Lastschrift",
                "4SX38715JW0226402|Max Mustermann|Zahlung für Expresskaufabwicklung empfangen|EUR|19,32|verkauf@haendler.example||R-1001|119,32|Gutschrift"},
                rows.Select(Function(r) String.Join("|", r(11), r(3), r(4), r(5), r(8), r(10), r(13), r(14), r(16), r(17))).ToArray())
            ' The oldest payment has a UTC time, and the client writes times in local time. So the
            ' expected date and time are converted with the machine's own zone, and "d" gives the
            ' current culture's short date.
            Dim time = TimeZoneInfo.ConvertTimeFromUtc(New Date(2024, 3, 1, 9, 15, 0, DateTimeKind.Utc), TimeZoneInfo.Local)
            ' The oldest row's two amounts, 20,00 and -0,68, add up to its net amount of 19,32.
            Assert.Equal({time.ToString("d"), time.TimeOfDay.ToString(), "20,00", "-0,68"}, {rows(6)(0), rows(6)(1), rows(6)(6), rows(6)(7)})
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub AbgeschnittenerZeitraum_WirdAufgeteiltUndVollstaendigGeholt()
        Using server = WebStandIn.WebServer.Start()
            ' 105 payments on 15.03.2024: the search answers the newest 100 with warning 11002, the client asks again
            ' for the time before the oldest of them.
            Dim result = NewClient(server).GetPayPalTransactionItems(#3/15/2024#, #3/16/2024#, Balances("EUR", 10D))
            ' Counting distinct IDs shows the second request neither repeats nor skips a payment
            ' at the split point: 100 come from the first answer and 5 from the second.
            Assert.Equal(105, result.data.Select(Function(i) i.TransactionID).Distinct().Count())
            ' Items run newest first, so index 0 is the newest payment and index 104 the oldest.
            Assert.Equal("15B00105", result.data(0).TransactionID)
            Assert.Equal("15B00001", result.data(104).TransactionID)
            ' The newest item's balance is the start balance 10 plus every net amount of the
            ' period.
            Assert.Equal(10D + result.data.Sum(Function(i) i.NetAmount), result.data(0).Balance)
        End Using
    End Sub

    <Fact>
    Public Sub Fehler_FalschesPasswortUnbekannteArtUndFehlenderStartsaldo()
        Using server = WebStandIn.WebServer.Start()
            ' This password differs only in the umlaut, so the server rejects it. The client
            ' raises its remote exception with the SOAP answer in Details.
            Dim remote = Assert.Throws(Of PayPalClient.PayPalRemoteException)(
                Sub() NewClient(server, "Geheim-U8!§").GetPayPalTransactionItems(#3/1/2024#, #3/2/2024#, Balances("EUR", 0D)))
            Assert.Contains("Ack:  Failure", remote.Details)
            ' This period holds a transaction whose type the client has no mapping for. It fails
            ' the whole download, and the message names the type.
            Dim unknown = Assert.Throws(Of PayPalClient.PayPalClientException)(
                Sub() NewClient(server).GetPayPalTransactionItems(#3/20/2024#, #3/21/2024#, Balances("EUR", 0D)))
            Assert.StartsWith("Nicht erkannte PayPal-Transaktionsart Chargeback", unknown.Message)
            ' This period holds a USD transaction, but only an EUR start balance is given.
            Dim noBalance = Assert.Throws(Of PayPalClient.PayPalClientException)(
                Sub() NewClient(server).GetPayPalTransactionItems(#3/3/2024#, #3/4/2024#, Balances("EUR", 0D)))
            Assert.Equal("Für den Währungscode USD wurde kein Startsaldo übergeben.", noBalance.Message)
            ' a client that never downloaded has no SOAP client to close
            NewClient(server).Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub Betraege_AufEinemRechnerMitEnglischerKultur()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' Amounts must not depend on the thread culture: under en-US the net amount still has to
        ' come out as 11.59.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.GetCultureInfo("en-US")
        Try
            Using server = WebStandIn.WebServer.Start()
                Dim result = NewClient(server).GetPayPalTransactionItems(#3/1/2024#, #3/6/2024#, Balances("EUR", 100D, "USD", 0D))
                Assert.Contains(11.59D, result.data.Select(Function(i) i.NetAmount))
            End Using
        Finally
            ' Restoring the culture in Finally keeps the change from leaking into later tests on
            ' the same thread.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub Abbrechen_StopptDenDownload_DerNaechsteLaeuftWieder()
        Using server = WebStandIn.WebServer.Start()
            Dim client = NewClient(server)
            Dim periods As New List(Of String)
            ' The handler collects each progress message that starts a new period and cancels on
            ' the second one. Here e.Cancel is a method, not a flag.
            Dim handler As PayPalClient.ProcessProgressEventHandler =
                Sub(value, message, e)
                    If message.StartsWith("Transaktionen von") Then periods.Add(message)
                    If periods.Count = 2 Then e.Cancel()
                End Sub
            AddHandler client.ProcessProgress, handler
            ' Cancelling surfaces as PayPalUserAbortedException, not as a partial result.
            Assert.Throws(Of PayPalClient.PayPalUserAbortedException)(Sub() client.GetPayPalTransactionItems(#3/1/2024#, #3/6/2024#, Balances("EUR", 0D, "USD", 0D)))
            ' Exactly two period messages show that the download stops before a third period is
            ' requested.
            Assert.Equal(2, periods.Count)
            RemoveHandler client.ProcessProgress, handler
            ' After the handler is removed, the same client downloads all 7 items, so an aborted
            ' run leaves it usable.
            Assert.Equal(7, client.GetPayPalTransactionItems(#3/1/2024#, #3/6/2024#, Balances("EUR", 0D, "USD", 0D)).data.Count)
        End Using
    End Sub

End Class
