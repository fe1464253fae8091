Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Ixnovia.Company.Pixi.Connector
Imports Newtonsoft.Json.Linq
Imports Xunit

' 008 against the pixi* SOAP stand-in (stubs/WebStandIn, Data/Pixi/Pixi.xml) on a free 127.0.0.1 port.
' January 2025 holds three invoices: RE-25-0001 (two lines, a special shipping line, 4,90 shipping),
' RE-25-0002 (one line, Austrian company) and RE-25-0003 (three lines, 5,00 voucher, Amazon payment).
Public Class P008_PixiConnectorTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates the class anew for each test, so every test gets its own web server and its
    ''' own temp file name. Dispose then stops the server and deletes the file.
    ''' </summary>
    Private ReadOnly _Server As WebStandIn.WebServer = WebStandIn.WebServer.Start()
    ''' <summary>
    ''' The trailing slash makes relative URIs resolve beneath this path. So New Uri(_Uri, "falsch")
    ''' in the connection test gives ".../pixi/falsch" and does not replace the last segment.
    ''' </summary>
    Private ReadOnly _Uri As New Uri(_Server.BaseAddress & "pixi/")
    Private ReadOnly _File As String = Path.Combine(Path.GetTempPath(), "P008_" & Guid.NewGuid().ToString("N"))

    Public Sub Dispose() Implements IDisposable.Dispose
        _Server.Dispose()
        ' File.Delete does not throw when the file is missing, as it is after a refused export.
        File.Delete(_File)
    End Sub

    <Fact>
    Public Sub TestConnection_ReturnsTheNamespace_WrongPasswordOrPathGiveTheirMessages()
        Assert.Equal("urn:pixi-standin:api", Connector.TestConnection(_Uri, "apiuser", "Geheim1", 10))
        ' ThrowsAny also accepts exceptions derived from ArgumentException. The connector's
        ' message text is checked exactly.
        Dim wrongPassword = Assert.ThrowsAny(Of ArgumentException)(Function() Connector.TestConnection(_Uri, "apiuser", "falsch", 10))
        Assert.Equal("Benutzername / Passwort falsch.", wrongPassword.Message)
        Dim wrongPath = Assert.ThrowsAny(Of ArgumentException)(Function() Connector.TestConnection(New Uri(_Uri, "falsch"), "apiuser", "Geheim1", 10))
        Assert.Equal("Ungültige API-Url.", wrongPath.Message)
    End Sub

    <Fact>
    Public Sub GetShopIDs_ListsIdAndName()
        ' Each shop shows as its ID followed by its name in parentheses, in the order the server
        ' lists them.
        Assert.Equal({"WW1 (Wohnwelt Online)", "GM2 (Gartenmarkt)"}, Connector.GetShopIDs(_Uri, "apiuser", "Geheim1", 10))
    End Sub

    <Fact>
    Public Sub GetInvoicesAsNreiFile_WritesOneInvoicePerInvoiceWithHeaderTotalsFromAllLines()
        Dim count As Integer
        Using connector As New Connector(_Uri, "apiuser", "Geheim1", 10)
            count = connector.GetInvoicesAsNreiFile(#1/1/2025#, #1/31/2025#, _File)
        End Using

        Dim invoices = JObject.Parse(File.ReadAllText(_File))("Data")
        Assert.Equal(3, count)
        Assert.Equal({"RE-25-0001", "RE-25-0002", "RE-25-0003"}, invoices.Select(Function(i) CStr(i("Hdr")("INo"))))
        Dim first = invoices(0)("Hdr")
        ' The header totals add up. TNetA 186,50 is the sum of the two PosNetA values 168,00 and
        ' 18,50. TGrossA 224,62 is TNetA 186,50 plus TVatA 33,22 plus ShA 4,90.
        Assert.Equal({186.5D, 33.22D, 224.62D, 4.9D, 0D}, {CDec(first("TNetA")), CDec(first("TVatA")), CDec(first("TGrossA")), CDec(first("ShA")), CDec(first("CA"))})
        Assert.Equal({"TEP-200", "BUCH-17"}, invoices(0)("InvcPstns").Select(Function(p) CStr(p("ANo"))))
        Assert.Equal({168D, 18.5D}, invoices(0)("InvcPstns").Select(Function(p) CDec(p("PosNetA"))))
        Assert.Equal({"Holzbau Gruber GmbH", "ATU12345678", "AUT", "10002"},
                     {CStr(invoices(1)("Hdr")("CN")), CStr(invoices(1)("Hdr")("VatID")), CStr(invoices(1)("Hdr")("DlC")), CStr(invoices(1)("Hdr")("DN"))})
        Dim third = invoices(2)
        Assert.Equal({101.9D, 116.28D, -5D}, {CDec(third("Hdr")("TNetA")), CDec(third("Hdr")("TGrossA")), CDec(third("Hdr")("CA"))})
        Assert.Equal(3, third("InvcPstns").Count())
        Assert.Equal({"Amazon", "302-1234567-7654321"}, {CStr(third("PmIs")(0)("PTN")), CStr(third("PmIs")(0)("PTNo1"))})
    End Sub

    <Fact>
    Public Sub GetInvoicesAsCSVFile_WritesOneEncryptedLinePerPosition()
        Dim count As Integer
        Using connector As New Connector(_Uri, "apiuser", "Geheim1", 10)
            count = connector.GetInvoicesAsCSVFile(#1/1/2025#, #1/31/2025#, _File)
        End Using

        ' Each line of the file is one Base64 record, read as Windows-1252. After decrypting, its
        ' fields are tab-separated.
        Dim lines = File.ReadAllLines(_File, Encoding.GetEncoding(1252)).Select(AddressOf Decrypt).Select(Function(l) l.Split(ControlChars.Tab)).ToList()
        Assert.Equal(3, count)
        ' There is one header line plus one line per position: 2 + 1 + 3 positions give 6 data
        ' lines, 7 in all, while count still reports 3 invoices.
        Assert.Equal(7, lines.Count)
        Dim header = lines(0).ToList()
        ' Fields are looked up by their header name, so the assertions do not depend on column
        ' order.
        Dim field = Function(line As String(), name As String) line(header.IndexOf(name))
        ' Text fields are enclosed in double quotes; the amounts and dates checked below are not.
        Assert.Equal({"""RE-25-0001""", """RE-25-0001""", """RE-25-0002""", """RE-25-0003""", """RE-25-0003""", """RE-25-0003"""},
                     lines.Skip(1).Select(Function(l) field(l, "InvoiceNo")))
        ' Amounts use a decimal comma. The first invoice's positions sum to 199,92 + 19,80 =
        ' 219,72, which is its TNetA plus TVatA without the 4,90 ShA.
        Assert.Equal({"199,92", "19,80", "540,00", "59,52", "47,48", "14,28"}, lines.Skip(1).Select(Function(l) field(l, "PositionTotalGrossAmount")))
        ' lines(4) is the first position line of the third invoice, and header values such as date
        ' and totals are carried on it. Its three positions give 59,52 + 47,48 + 14,28 = 121,28,
        ' and less the 5,00 coupon that makes the 116,28 total.
        Assert.Equal({"28.01.2025", "-5,00", "116,28"}, {field(lines(4), "InvoiceDate"), field(lines(4), "CouponAmount"), field(lines(4), "TotalGrossAmount")})
    End Sub

    <Fact>
    Public Sub ConnectorProgress_CancelStopsTheExport()
        Dim count As Integer
        Using connector As New Connector(_Uri, "apiuser", "Geheim1", 10)
            ' The handler runs for each progress report. Once the reported date reaches the
            ' cutoff, Cancel stops the export, and count holds only the invoices written before
            ' it, one here.
            AddHandler connector.ConnectorProgress, Sub(sender, e) e.Cancel = e.CurrentDate >= #1/15/2025#
            count = connector.GetInvoicesAsNreiFile(#1/1/2025#, #1/31/2025#, _File)
        End Using
        Assert.Equal(1, count)
    End Sub

    <Fact>
    Public Sub GetInvoicesAsNreiFile_RefusesAnEndDateAfterToday()
        Using connector As New Connector(_Uri, "apiuser", "Geheim1", 10)
            ' Today.AddDays(1) is always after today, so the range is refused. Assert.Throws
            ' requires exactly ArgumentException, not a derived type.
            Assert.StartsWith("Maximum value for DateTo is ", Assert.Throws(Of ArgumentException)(Function() connector.GetInvoicesAsNreiFile(#1/1/2025#, Today.AddDays(1), _File)).Message)
        End Using
        ' The range is checked before any output is created, so no file is left behind.
        Assert.False(File.Exists(_File))
    End Sub

    ''' <summary>One line of the export: Base64 of IV and AES-CBC cipher text under the connector's key (16 zero bytes).</summary>
    Private Shared Function Decrypt(line As String) As String
        Dim data = Convert.FromBase64String(line)
        Using aes As Aes = Aes.Create()
            aes.Key = New Byte(15) {}
            aes.IV = data.Take(16).ToArray()
            ' TransformFinalBlock also strips the padding (PKCS7 is the Aes default). The plain
            ' text is read as UTF-8, although the file lines themselves were read as Windows-1252.
            Return Encoding.UTF8.GetString(aes.CreateDecryptor().TransformFinalBlock(data, 16, data.Length - 16))
        End Using
    End Function

End Class
