Imports System.IO
Imports Ixnovia.Company.PlentyMarkets.RestClient
Imports Ixnovia.Model.NREI
Imports Xunit

''' <summary>
''' 023 PlentyToNrei on tests/Data/023/Plenty_Belege.json: invoice RE-1001 (order path, store 1), invoice RE-1002
''' (store 2), delivery note LS-3001, credit note GS-2001 (accounting summary path, AT 20 %) and invoice RE-1004
''' whose order is missing.
''' </summary>
Public Class P023_PlentyToNreiTests

    ''' <summary>
    ''' The fixture JSON is copied next to the test assembly under Data/023.
    ''' </summary>
    Private Shared ReadOnly JsonFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "023", "Plenty_Belege.json")

    ''' <summary>
    ''' The payment method and VAT tables are Shared state of PlentyToNrei, so each test instance
    ''' sets them again, undoing changes from earlier tests such as the empty VAT list below. VAT
    ''' configuration 2 maps rate id 0 to 20 percent and id 1 to 10 percent.
    ''' </summary>
    Public Sub New()
        PlentyToNrei.SetPaymentMethods(New List(Of PaymentMethod) From {
            New PaymentMethod With {.id = 6000, .paymentKey = "PREPAYMENT"}, New PaymentMethod With {.id = 6001, .paymentKey = "PAYPAL"}})
        PlentyToNrei.SetVatConfigurations(New List(Of AccountingVatConfiguration) From {
            New AccountingVatConfiguration With {.id = 2, .vatRates = New List(Of AccountingVatRate) From {
                New AccountingVatRate With {.id = 0, .vatRate = 20D}, New AccountingVatRate With {.id = 1, .vatRate = 10D}}}})
    End Sub

    <Fact>
    Public Sub Get_Documents_From_Json_File_ConvertsInvoiceAndCreditNote_WithoutExcludedTypeAndStore()
        ' Type "delivery_note" and store 2 are excluded, which drops the delivery note and RE-1002
        ' and keeps the credit note and the invoice without an order.
        Dim invoices = PlentyToNrei.Get_Documents_From_Json_File(JsonFile, {"delivery_note"}, {2}, True, Nothing, False).ToList()

        Assert.Equal({"RE-1001", "GS-2001", "RE-1004"}, invoices.Select(Function(i) i.Hdr.INo))
        Dim re = invoices(0).Hdr
        Assert.Equal({"10", "1", "101", "11", "10001", "Max Mustermann", "Hauptstraße 5", "10115 Berlin DE", "15.01.2025", "10.01.2025", "1", "Mandant (Shop)", "A-778"},
                     {re.DT.ToString(), re.SID, re.OID, re.CID, re.DN.ToString(), re.FN & " " & re.FamN, re.Str, re.Zip & " " & re.City & " " & re.C, re.IDt.ToString("dd.MM.yyyy"), re.ODt.ToString("dd.MM.yyyy"), re.SSID, re.SSN, re.SSOID})
        ' Net plus VAT equals gross: 24.12 + 4.58 = 28.70.
        Assert.Equal({24.12D, 4.58D, 28.7D}, {re.TNetA, re.TVatA, re.TGrossA})
        ' These are the two positions whose sums give the totals. Shipping 4.12 net at 19 percent
        ' is 4.9028, shown as 4.90. The mug is 20.00 net and 23.80 gross. Nets 4.12 + 20.00 =
        ' 24.12, grosses 4.90 + 23.80 = 28.70.
        Assert.Equal({"1 Versandkosten 4,12 4,90 19 1", "2 Kaffeebecher blau 20,00 23,80 19 -2"},
                     invoices(0).InvcPstns.Select(Function(p) $"{p.AQ:0} {p.ADes} {p.PosNetA:0.00} {p.PosGrossA:0.00} {p.AVatP:0} {p.AST}"))
        ' Payment type 6001 is resolved to its key through the table set in the constructor.
        Assert.Equal("6001 PAYPAL PAYID-M5K2X", String.Join(" ", invoices(0).PmIs.Select(Function(p) $"{p.PTID} {p.PTN} {p.PTNo1}")))
        Assert.True(invoices(0).IsValid)

        Dim gs = invoices(1)
        ' A credit note gets document type 20, against 10 for the invoice, and keeps the
        ' customer's country, delivery country and VAT id.
        Assert.Equal({"20", "102", "10002", "Erika Musterfrau", "AT", "AT", "ATU12345678", "4.01"},
                     {gs.Hdr.DT.ToString(), gs.Hdr.OID, gs.Hdr.DN.ToString(), gs.Hdr.FN & " " & gs.Hdr.FamN, gs.Hdr.C, gs.Hdr.DlC, gs.Hdr.VatID, gs.Hdr.SSID})
        ' Credit note amounts are negative. The 20 percent from VAT configuration 2 gives -30 net,
        ' -6 VAT and -36 gross.
        Assert.Equal({-30D, -6D, -36D}, {gs.Hdr.TNetA, gs.Hdr.TVatA, gs.Hdr.TGrossA})
        Assert.Equal("1 Teekanne 1,5 l -30,00 -36,00 20", String.Join("|", gs.InvcPstns.Select(Function(p) $"{p.AQ:0} {p.ADes} {p.PosNetA:0.00} {p.PosGrossA:0.00} {p.AVatP:0}")))
        Assert.Equal("6000 PREPAYMENT", String.Join("|", gs.PmIs.Select(Function(p) $"{p.PTID} {p.PTN}")))

        ' A document whose order is missing is still returned, but marked invalid with a message
        ' instead of throwing.
        Assert.False(invoices(2).IsValid)
        Assert.Equal("104", invoices(2).Hdr.OID)
        Assert.Equal("Ungültiges Dokument: Der Auftrag zum Beleg fehlt.", invoices(2).ValidationMessage)
    End Sub

    <Fact>
    Public Sub Get_Documents_From_Json_File_EmptyReferrerIdAndShippingWithoutVatRate()
        Dim json = Newtonsoft.Json.Linq.JObject.Parse(File.ReadAllText(JsonFile))
        ' Changes a copy of the fixture: the first order item loses its vatRate and the second
        ' gets an empty referrer id.
        Dim items = json("data")(0)("orders")(0)("orderItems")
        CType(items(0), Newtonsoft.Json.Linq.JObject).Remove("vatRate")
        items(1)("referrer")("id") = ""
        Dim changedFile As String = Path.Combine(Path.GetTempPath(), "P023_" & Guid.NewGuid().ToString("N") & ".json")
        File.WriteAllText(changedFile, json.ToString())
        Try
            Dim re = PlentyToNrei.Get_Documents_From_Json_File(changedFile, {"delivery_note"}, {2}, True, Nothing, False).First()

            ' The empty referrer id becomes store id "0", and the position without a rate gets 99
            ' as its VAT percentage.
            Assert.Equal({"RE-1001", "0", "99"}, {re.Hdr.INo, re.Hdr.SSID, re.InvcPstns(0).AVatP.ToString("0")})
            Assert.StartsWith("Ungültiges Dokument: Steuersatz fehlt in Versandkosten-Position.", re.ValidationMessage)
        Finally
            ' Finally removes the changed copy even when an assertion fails.
            File.Delete(changedFile)
        End Try
    End Sub

    <Fact>
    Public Sub Get_Documents_From_Json_File_ReferrerPattern_KeepsMatchesAndInvalidDocuments()
        ' No store exclusion, but the referrer pattern "4.*" keeps GS-2001 (referrer 4.01) and
        ' drops RE-1001, whose referrer is 1.
        Dim invoices = PlentyToNrei.Get_Documents_From_Json_File(JsonFile, {"delivery_note"}, Nothing, False, {"4.*"}, False)

        ' RE-1002 and RE-1004 have no order, so they come back invalid before the referrer filter.
        Assert.Equal({"RE-1002", "GS-2001", "RE-1004"}, invoices.Select(Function(i) i.Hdr.INo))
    End Sub

    <Fact>
    Public Sub Get_Documents_From_Json_File_UnknownTypeNotExcluded_Throws()
        ' A type that is neither converted nor excluded makes the whole call throw instead of
        ' returning an invalid document.
        Dim ex = Assert.Throws(Of ApplicationException)(Function() PlentyToNrei.Get_Documents_From_Json_File(JsonFile, Nothing, Nothing, False, Nothing, False))

        Assert.Equal("Ungültiges Dokument: Unbekannter Belegtyp 'delivery_note' im Beleg LS-3001.", ex.Message)
    End Sub

    <Fact>
    Public Sub Get_Documents_From_Json_File_CreditNoteWithUnknownVatField_Gets99PercentAndMessage()
        ' With no VAT configurations, the credit note's rate cannot be looked up. Excluding
        ' invoices and delivery notes leaves only that credit note, hence Single.
        PlentyToNrei.SetVatConfigurations(New List(Of AccountingVatConfiguration))

        Dim gs = PlentyToNrei.Get_Documents_From_Json_File(JsonFile, {"delivery_note", "invoice"}, Nothing, False, Nothing, False).Single()

        Assert.Equal(99D, gs.InvcPstns.Single().AVatP)
        Assert.StartsWith("Ungültiges Dokument: Steuersatz (item.countryVatId oder vatField) fehlt", gs.ValidationMessage)
    End Sub

End Class
