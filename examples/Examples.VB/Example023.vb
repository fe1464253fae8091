Imports Ixnovia.Company.PlentyMarkets.RestClient
Imports Ixnovia.Model.NREI
Imports Newtonsoft.Json

''' <summary>023 PlentyMarkets: meldet sich an der REST-API an (Basisadresse, z. B. die des Web-Stand-ins), listet die
''' Rechnungen eines Zeitraums und wandelt eine Belegdatei (JSON) in NREI um; Lieferscheine und Retourenscheine bleiben
''' außen vor, Steuersätze aus einer Datei im Format der Steuerkonfigurationen (accounting/vat); die NREI-Datei liegt im Temp-Ordner.
''' Aufruf: 023 basisadresse benutzer passwort von bis [belege.json [steuerkonfigurationen.json]]</summary>
Public Class Example023

    Public Shared Function Run(args As String()) As Integer
        If args.Length < 5 Then
            Console.Error.WriteLine("Aufruf: 023 <Basisadresse> <Benutzer> <Passwort> <von> <bis> [<Belege.json> [<Steuerkonfigurationen.json>]]")
            Return 2
        End If
        Dim client As New PlentyMarketsClient(args(0))
        Dim login = client.Login(args(1), args(2))
        Console.WriteLine($"Angemeldet als Benutzer {login.user_id}; {client.FormatApiLimits()}")
        Dim invoices = client.GetInvoices(Date.Parse(args(3)), Date.Parse(args(4)))
        Console.WriteLine($"{invoices.Count} Rechnung(en) vom {args(3)} bis {args(4)}:")
        For Each d In invoices
            Console.WriteLine($"  {d.numberWithPrefix,-10} {d.displayDate}  {d.path}")
        Next
        If args.Length < 6 Then Return 0

        PlentyToNrei.SetPaymentMethods(client.GetPaymentMethods())
        If args.Length > 6 Then
            PlentyToNrei.SetVatConfigurations(JsonConvert.DeserializeObject(Of AccountingVat)(IO.File.ReadAllText(args(6))).entries)
        End If
        Dim container As New NreiContainer With {.SourceSystem = "Plenty"}
        container.Data.AddRange(PlentyToNrei.Get_Documents_From_Json_File(args(5), {"delivery_note", "return_note"}, Nothing, False, Nothing, False))
        For Each i In container.Data
            Console.WriteLine($"  {i.Hdr.INo,-10} Typ {i.Hdr.DT}  {i.Hdr.IDt:dd.MM.yyyy}  {i.Hdr.TGrossA,9:N2} {i.Hdr.CC}  {i.Hdr.FN} {i.Hdr.FamN}  {i.InvcPstns.Count} Position(en)" &
                              If(i.IsValid, "", "  UNGÜLTIG") & If(String.IsNullOrEmpty(i.ValidationMessage), "", "  " & i.ValidationMessage))
        Next
        Dim nreiFile = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetFileNameWithoutExtension(args(5)) & ".nrei")
        IO.File.WriteAllText(nreiFile, JsonConvert.SerializeObject(container, New JsonSerializerSettings With {
                                 .Formatting = Formatting.Indented, .NullValueHandling = NullValueHandling.Ignore}), Text.Encoding.UTF8)
        Console.WriteLine($"{container.Data.Count} Beleg(e) nach NREI geschrieben: {nreiFile}")
        Return 0
    End Function

End Class
