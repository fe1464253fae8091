Imports System.Data.SqlClient
Imports System.IO
Imports System.Resources
Imports System.Text
Imports Ixnovia.Company.JTL.Connector
Imports Ixnovia.Model.NREI
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports SqlServerStandIn
Imports Xunit

''' <summary>
''' The SQL Server stand-in (stubs/SqlServerStandIn) on a free 127.0.0.1 port with its JTL-Wawi data set
''' (two companies, January to March 2025).
''' </summary>
Public Class JTLStandInFixture
    Implements IDisposable

    Public Const User As String = "sa"
    Public Const Password As String = "StandIn1"
    ''' <summary>
    ''' As an IClassFixture, one server instance serves every test of P019_JTLConnectorTests and is
    ''' disposed after the last one.
    ''' </summary>
    Public ReadOnly Server As TdsServer = TdsServer.Start(0, User, Password)

    ''' <summary>
    ''' Each call builds a new connector on the fixture's server and database. The constructor
    ''' already connects, so a wrong password throws there.
    ''' </summary>
    Public Function NewConnector() As Connector
        Return New Connector(Server.DataSource, Server.Database.Name, User, Password, 30)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Dispose()
    End Sub
End Class

''' <summary>
''' 019 through its Connector, as 020 calls it, against the SQL Server stand-in.
''' </summary>
Public Class P019_JTLConnectorTests
    Implements IClassFixture(Of JTLStandInFixture), IDisposable

    Private ReadOnly _standIn As JTLStandInFixture
    ''' <summary>
    ''' xUnit creates the class anew for each test, so every test writes into its own folder. The
    ''' folder is created in New and deleted with all its files in Dispose.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "p019-" & Guid.NewGuid().ToString("N"))

    Public Sub New(standIn As JTLStandInFixture)
        _standIn = standIn
        Directory.CreateDirectory(_folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_folder, True)
    End Sub

    ''' <summary>
    ''' fileName is set before the export runs, so the caller can check for the file even when the
    ''' export throws.
    ''' </summary>
    Private Function Export(connector As Connector, companies As Integer(), dateFrom As Date, dateTo As Date, ByRef fileName As String) As Integer
        fileName = Path.Combine(_folder, Guid.NewGuid().ToString("N") & ".nrei")
        ' The company IDs are passed as a list, and the return value is the number of documents
        ' written.
        Return connector.GetInvoicesAsNreiFile(companies.ToList(), dateFrom, dateTo, fileName)
    End Function

    <Fact>
    Public Sub CompaniesAreListedByName()
        Using connector = _standIn.NewConnector()
            Dim companies = connector.GetJTLCompaniesAsDataTable()
            ' Companies come ordered by name, so company 2 is first and companies(1) is company 1.
            Assert.Equal({2, 1}, companies.Select(Function(c) c.JTLCompanyID))
            Assert.Equal({"Bürobedarf Schneider KG", "Gartenwelt Hoffmann GmbH"}, companies.Select(Function(c) c.JTLCompanyName))
            Assert.Equal("Köln", companies(1).JTLCompanyCity)
        End Using
    End Sub

    <Fact>
    Public Sub ExportWritesInvoicesCreditNotesAndExternalDocumentsOfTheRange()
        Dim fileName As String = Nothing
        Using connector = _standIn.NewConnector()
            Dim count = Export(connector, {1, 2}, #2/1/2025#, #3/31/2025#, fileName)
            ' SQLProtocol records the SQL the connector sent. The company list {1, 2} goes in as
            ' one string framed by commas, ',1,2,'.
            Assert.Contains("InvoicesNreiHeader", connector.SQLProtocol)
            Assert.Contains("@CompanyIDs = ',1,2,'", connector.SQLProtocol)

            Dim container = JsonConvert.DeserializeObject(Of NreiContainer)(File.ReadAllText(fileName))
            ' The count covers the invoices, credit notes and external document together.
            Assert.Equal(11, count)
            ' 31.01. 18:45 lies before the range; 31.03. 23:59:30 on its last day is in it.
            Assert.Equal({"AMZ-DE-2025-000117", "GU-2025-0001", "GU-2025-0002", "RE-2025-0005", "RE-2025-0006", "RE-2025-0007", "RE-2025-0008",
                          "RE-2025-0009", "RE-2025-0010", "RE-2025-0011", "RE-2025-0012"}, container.Data.Select(Function(i) i.Hdr.INo).OrderBy(Function(n) n))
            ' Keying by invoice number lets each document be checked whatever order the export
            ' writes them in.
            Dim invoices = container.Data.ToDictionary(Function(i) i.Hdr.INo)

            Dim invoice = invoices("RE-2025-0009")
            Assert.Equal(10, invoice.Hdr.DT)
            Assert.Equal(#3/5/2025#, invoice.Hdr.IDt)
            Assert.Equal(339.75D, invoice.Hdr.TGrossA)
            Assert.Equal("K10003", invoice.Hdr.CNo)
            Assert.Equal(10003, invoice.Hdr.DN)
            Assert.Equal("00340434161094042609", invoice.Hdr.TNo)
            ' 50 x 4,99 with 8 % discount at 19 % VAT; the coupon (JTL type 3) is a voucher.
            Assert.Equal({"BS-2001", "BS-2002", "GUTSCHEIN"}, invoice.InvcPstns.Select(Function(p) p.ANo))
            ' Worked: 50 x 4,99 = 249,50, less 8 % gives 229,54 net. Times 1,19 that is 273,1526,
            ' rounded to 273,15 gross.
            Assert.Equal(229.54D, invoice.InvcPstns(0).PosNetA)
            Assert.Equal(273.15D, invoice.InvcPstns(0).PosGrossA)
            Assert.Equal(CInt(PositionType.OtherStandardGoods), invoice.InvcPstns(0).AST)
            Assert.Equal(CInt(PositionType.Voucher), invoice.InvcPstns(2).AST)
            ' Assert.Single fails unless exactly one payment entry exists, and it returns that
            ' entry.
            Dim payment = Assert.Single(invoice.PmIs)
            Assert.Equal("Rechnung", payment.PTN)
            Assert.Equal("BT00052009", payment.PTNo2)
            ' These payment fields hold text: the amount in German format, equal to TGrossA
            ' 339,75, and a date in ISO form.
            Assert.Equal("339,75", payment.PTNo7)
            Assert.Equal("2025-03-19", payment.PTNo9)

            ' Foreign currency, net invoice; shipping is an ancillary service.
            invoice = invoices("RE-2025-0008")
            Assert.Equal("CHF", invoice.Hdr.CC)
            Assert.Equal(0.94D, invoice.Hdr.FCExR)
            Assert.True(invoice.Hdr.IsNet)
            Assert.Equal(CInt(PositionType.ShippingAndHandlingForCashOnDelivery), invoice.InvcPstns.Single(Function(p) p.ADes = "Versandkosten").AST)
            ' An empty tracking code gives none.
            Assert.Null(invoices("RE-2025-0005").Hdr.TNo)
            ' Order attributes need SQL Server 14 or later (the stand-in reports 15).
            Assert.Equal(";Express;", invoices("RE-2025-0007").PmIs.Single().PTNo14)

            Dim creditNote = invoices("GU-2025-0001")
            Assert.Equal(20, creditNote.Hdr.DT)
            ' The credit note's total is negative. It points back to the invoice it corrects, by
            ' number and date.
            Assert.Equal(-26.67D, creditNote.Hdr.TGrossA)
            Assert.Equal("RE-2025-0002", creditNote.Hdr.PrvINo)
            Assert.Equal(#1/15/2025#, creditNote.Hdr.PrvIDt)
            Assert.Equal("Retoure 1 Gartenschere beschädigt", creditNote.Hdr.Rmrks)
            ' The payment amount text carries the same sign as the negative total.
            Assert.Equal("-26,67", creditNote.PmIs.Single().PTNo7)
            Assert.Equal(3, invoices("GU-2025-0002").InvcPstns.Count)

            Dim external = invoices("AMZ-DE-2025-000117")
            Assert.Equal(11, external.Hdr.DT)
            Assert.Equal(50D, external.Hdr.TNetA)
            Assert.Equal("H1000A0000123456", external.Hdr.TNo)
            ' The single position with AQ 4 makes up the whole TNetA of 50.
            Assert.Equal(4D, external.InvcPstns.Single().AQ)
            Assert.Equal("AMZPAY-302-5566778", external.PmIs.Single().PTNo1)
        End Using
    End Sub

    <Fact>
    Public Sub ExportOnlyExternalDocumentsLeavesOutInvoicesAndCreditNotes()
        Dim fileName As String = Nothing
        Using connector = _standIn.NewConnector()
            ' Set before the export, the flag cuts the same companies and range down to the one
            ' external document.
            connector.ExportOnlyExternalDocuments = True
            Assert.Equal(1, Export(connector, {1, 2}, #1/1/2025#, #3/31/2025#, fileName))
            Assert.Equal("AMZ-DE-2025-000117", JsonConvert.DeserializeObject(Of NreiContainer)(File.ReadAllText(fileName)).Data.Single().Hdr.INo)
        End Using
    End Sub

    <Fact>
    Public Sub EncryptedExportDecryptsToThePlainExport()
        Dim plainFile As String = Nothing, encryptedFile As String = Nothing
        Using connector = _standIn.NewConnector()
            ' The first export is plain. The same connector then exports again with encryption on,
            ' so only the flag differs.
            Export(connector, {1}, #1/1/2025#, #1/31/2025#, plainFile)
            connector.EncryptExportFile = True
            Assert.Equal(3, Export(connector, {1}, #1/1/2025#, #1/31/2025#, encryptedFile))
        End Using
        Dim plain = File.ReadAllText(plainFile)
        Assert.StartsWith("{", plain)
        ' 020 reads the encrypted file as Windows-1252 and counts the "Hdr": markers of the decrypted text.
        Dim encrypted = File.ReadAllText(encryptedFile, Encoding.GetEncoding(1252))
        ' No invoice number can be read in the encrypted text.
        Assert.DoesNotContain("RE-2025-0001", encrypted)
        Dim decrypted = Connector.DecryptString(encrypted)
        ' Decrypting gives back the plain export character for character.
        Assert.Equal(plain, decrypted)
        ' Removing every "Hdr": (6 characters with its quotes) shortens the text by 6 per
        ' occurrence. So 3 headers give a difference of 18 and a count of 3.
        Assert.Equal(3, (decrypted.Length - decrypted.Replace("""Hdr"":", "").Length) \ 6)
        ' Two shipments of RE-2025-0001 give both tracking numbers.
        Assert.Contains("""TNo"": ""00340434161094042557;00340434161094042564""", decrypted)
    End Sub

    <Fact>
    Public Sub WrongPasswordThrowsAtNew()
        ' The constructor opens the connection, so a wrong password fails as a SqlException before
        ' any export.
        Assert.ThrowsAny(Of SqlException)(Function() New Connector(_standIn.Server.DataSource, _standIn.Server.Database.Name, JTLStandInFixture.User, "falsch", 5))
    End Sub

    ''' <summary>A stand-in with a changed copy of the data set.</summary>
    Private Function StartStandIn(change As Action(Of JObject)) As TdsServer
        ' The default data set is loaded as JSON and changed by the caller. It is then written
        ' into the test's folder and served by a second server, which the caller disposes.
        Dim data = JObject.Parse(File.ReadAllText(TdsServer.DefaultDataFile))
        change(data)
        Dim dataFile = Path.Combine(_folder, Guid.NewGuid().ToString("N") & ".json")
        File.WriteAllText(dataFile, data.ToString())
        Return TdsServer.Start(0, JTLStandInFixture.User, JTLStandInFixture.Password, dataFile)
    End Function

    <Fact>
    Public Sub UnknownPositionTypeFailsTheExport()
        ' Position 29 (RE-2025-0012, "Rasensamen Sport 1 kg") of JTL type 42, which 019 does not map.
        Using server = StartStandIn(Sub(data) data("tables")("Rechnung.tRechnungPosition")("rows").Single(Function(r) CInt(r(0)) = 29)(11) = 42),
              connector As New Connector(server.DataSource, server.Database.Name, JTLStandInFixture.User, JTLStandInFixture.Password, 30)
            Dim fileName As String = Nothing
            ' The unmapped type fails the export with an ApplicationException or a type derived
            ' from it.
            Dim ex = Assert.ThrowsAny(Of ApplicationException)(Function() Export(connector, {1}, #3/1/2025#, #3/31/2025#, fileName))
            ' The message format is read from the connector's own resources, so the check follows
            ' its wording.
            Dim format = New ResourceManager("Ixnovia.Company.JTL.Connector.Resources", GetType(Connector).Assembly).GetString("msgInvalidPositionType")
            Assert.Contains(String.Format(format, 42, "Rasensamen Sport 1 kg", 12), ex.Message)
            ' A failed export leaves no file at the path it was given.
            Assert.False(File.Exists(fileName))
        End Using
    End Sub

    <Fact>
    Public Sub OrderAttributesAreLeftOutBeforeSqlServer14()
        ' "9.00.5000" is below 14, although as text it sorts after "14.".
        Using server = StartStandIn(Sub(data) data("productVersion") = "9.0.5000.0"),
              connector As New Connector(server.DataSource, server.Database.Name, JTLStandInFixture.User, JTLStandInFixture.Password, 30)
            Dim fileName As String = Nothing
            ' Company 2 in February holds the invoice with order attributes.
            Export(connector, {2}, #2/1/2025#, #2/28/2025#, fileName)
            Dim invoice = JsonConvert.DeserializeObject(Of NreiContainer)(File.ReadAllText(fileName)).Data.Single(Function(i) i.Hdr.INo = "RE-2025-0007")
            ' Only the attribute field is left out; other payment data, such as PTNo1, is still
            ' filled.
            Assert.Null(invoice.PmIs.Single().PTNo14)
            Assert.Equal("3AB44556CD778899E", invoice.PmIs.Single().PTNo1)
        End Using
    End Sub

End Class
