Imports System.IO
Imports System.IO.Compression
Imports Ixnovia.Company.PlentyMarkets.RestClient
Imports WebStandIn
Imports Xunit

''' <summary>
''' 023 PlentyMarketsClient against the PlentyMarkets part of the web stand-in (stubs/WebStandIn, Data/Plenty),
''' never PlentyMarkets: three invoices from 15.01. to 10.02.2025 (orders 101 to 103).
''' </summary>
Public Class P023_PlentyMarketsClientTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance per test, so each test runs its own web server and temp folder.
    ''' Dispose stops the server and deletes the folder.
    ''' </summary>
    Private ReadOnly _server As WebServer = WebServer.Start()
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "P023_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _server.Dispose()
        Directory.Delete(_folder, True)
    End Sub

    Private Function LoggedIn() As PlentyMarketsClient
        ' All client URLs go under the plenty/ path of the local server.
        Dim client As New PlentyMarketsClient(_server.BaseAddress & "plenty/")
        client.Login("backend-demo", "geheim")
        Return client
    End Function

    <Fact>
    Public Sub Login_GetInvoices_ReadsEveryPage()
        ' Three invoices with PageSize 2 need two pages, so seeing all three numbers shows the
        ' client requests every page.
        Dim client As New PlentyMarketsClient(_server.BaseAddress & "plenty/") With {.PageSize = 2}
        Dim login As LoginResponse = client.Login("backend-demo", "geheim")

        Dim invoices As List(Of Document) = client.GetInvoices(#1/1/2025#, #3/31/2025#)

        Assert.True(client.IsAuthenticated())
        Assert.Equal(7, login.user_id)
        Assert.Equal({"RE-1001", "RE-1002", "RE-1003"}, invoices.Select(Function(d) d.numberWithPrefix))
        Assert.Equal(3000, client.LongPeriodLimit)
        ' A document of order 101 found by type "invoice" reports 101 again through GetOrderId.
        Assert.Equal(101, client.GetOrderDocuments(101).First(Function(d) d.type = "invoice").GetOrderId())
    End Sub

    <Fact>
    Public Sub DownloadInvoices_WritesOneArchivePerPage()
        Dim client As PlentyMarketsClient = LoggedIn()
        ' With pages of two documents, the three invoices fill two archives. The {0} in the path
        ' is replaced by the 1-based archive number, and the return value counts archives, not
        ' invoices.
        client.DownloadPageSize = 2
        Dim messages As New List(Of String)
        AddHandler client.ProcessProgress, Sub(s, e) messages.Add(e.Message)
        AddHandler client.ProcessComplete, Sub(s, e) messages.Add(e.Message)

        Dim count As Integer = client.DownloadInvoices(#1/1/2025#, #3/31/2025#, Path.Combine(_folder, "rechnungen_{0}.zip"))

        Assert.Equal(2, count)
        Using first = ZipFile.OpenRead(Path.Combine(_folder, "rechnungen_1.zip")), second = ZipFile.OpenRead(Path.Combine(_folder, "rechnungen_2.zip"))
            Assert.Equal({"invoice_RE-1001.pdf", "invoice_RE-1002.pdf"}, first.Entries.Select(Function(e) e.Name))
            Assert.Equal({"invoice_RE-1003.pdf"}, second.Entries.Select(Function(e) e.Name))
        End Using
        ' One progress message per archive, with a running count, then one completion message.
        Assert.Equal({"1 Archiv(e) heruntergeladen ...", "2 Archiv(e) heruntergeladen ...", "Download beendet: 2 Archiv(e) heruntergeladen."}, messages)
    End Sub

    <Fact>
    Public Sub DownloadInvoices_CancelledInProgress_StopsAfterThatArchive()
        Dim client As PlentyMarketsClient = LoggedIn()
        ' Page size 1 would give three archives. Setting Cancel in the first progress event stops
        ' after that archive, so exactly one file exists and the count is 1.
        client.DownloadPageSize = 1
        AddHandler client.ProcessProgress, Sub(s, e) e.Cancel = True

        Dim count As Integer = client.DownloadInvoices(#1/1/2025#, #3/31/2025#, Path.Combine(_folder, "rechnungen_{0}.zip"))

        Assert.Equal(1, count)
        Assert.Equal({"rechnungen_1.zip"}, Directory.GetFiles(_folder).Select(Function(f) Path.GetFileName(f)))
    End Sub

    <Fact>
    Public Sub GetInvoices_WithoutLogin_ThrowsTheHttpStatus()
        Dim client As New PlentyMarketsClient(_server.BaseAddress & "plenty/")
        Dim failed As Boolean = False
        ' ProcessFailed is raised before the exception reaches the caller.
        AddHandler client.ProcessFailed, Sub(s, e) failed = True

        Dim ex = Assert.Throws(Of ApplicationException)(Function() client.GetInvoices(#1/1/2025#, #3/31/2025#))

        ' The message starts with the HTTP status code and reason, here 401 because there was no
        ' Login call.
        Assert.StartsWith("Der Server antwortet mit dem HTTP-Status 401 (Unauthorized): ", ex.Message)
        Assert.True(failed)
    End Sub

    <Fact>
    Public Sub Login_IgnoreSslErrors_AcceptsACertificateWithErrors()
        ' IgnoreSslErrors installs a callback on the process-wide ServicePointManager during
        ' Login. The test calls it with chain errors and expects True, then clears it in Finally
        ' so other tests in the process get normal validation again.
        Dim client As New PlentyMarketsClient(_server.BaseAddress & "plenty/") With {.IgnoreSslErrors = True}
        Try
            client.Login("backend-demo", "geheim")

            Assert.True(Net.ServicePointManager.ServerCertificateValidationCallback(Nothing, Nothing, Nothing, Net.Security.SslPolicyErrors.RemoteCertificateChainErrors))
        Finally
            Net.ServicePointManager.ServerCertificateValidationCallback = Nothing
        End Try
    End Sub

End Class
