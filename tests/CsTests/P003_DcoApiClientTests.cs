using System;
using System.IO;
using System.Linq;
using System.Text;
using Ixnovia.Company.Datev.DCO.Communicator;
using WebStandIn;
using Xunit;

namespace CsTests
{
	/// <summary>003 DcoApiClient against the DATEV part of the web stand-in (stubs/WebStandIn, Data/Datev), never DATEV.</summary>
	public class P003_DcoApiClientTests : IDisposable
	{
		/// <summary>
		/// With port 0, Start probes a free loopback port, so servers started by other test
		/// instances don't collide.
		/// </summary>
		private readonly WebServer _server = WebServer.Start();
		/// <summary>
		/// The "N" format gives 32 hex digits without hyphens, a folder name unique to this
		/// instance.
		/// </summary>
		private readonly string _folder = Path.Combine(Path.GetTempPath(), "P003_" + Guid.NewGuid().ToString("N"));

		public P003_DcoApiClientTests()
		{
			Directory.CreateDirectory(_folder);
			DcoApiClient.DatevApiUrl = _server.BaseAddress + "datev";
			DcoApiClient.DatevOpenIdAuthorityUrl = _server.BaseAddress + "datev/openid";
		}

		public void Dispose()
		{
			DcoApiClient.DatevApiUrl = "https://api.datev.de";
			DcoApiClient.DatevOpenIdAuthorityUrl = "https://login.datev.de/openid";
			_server.Dispose();
			// The recursive delete also removes every file WriteFile put there.
			Directory.Delete(_folder, true);
		}

		private static DcoApiClient LoggedIn()
		{
			var client = new DcoApiClient("backend-demo", "geheim");
			client.Login();
			return client;
		}

		private string WriteFile(string name, string text, Encoding encoding)
		{
			string path = Path.Combine(_folder, name);
			// The caller picks the encoding: ASCII for the PDF bytes, code page 1252 for the DTVF
			// file with its umlauts.
			File.WriteAllText(path, text, encoding);
			return path;
		}

		[Fact]
		public void LoginAsync_GetUserInfoAsync_ReturnsTheSignedInUser()
		{
			var client = new DcoApiClient("backend-demo", "geheim");
			client.LoginAsync().Wait();

			DcoUserInfo user = client.GetUserInfoAsync().Result;

			Assert.Equal("u-1001", user.Sub);
			Assert.Equal("Mustermann", user.FamilyName);
			Assert.True(user.EmailVerified);
		}

		[Fact]
		public void Login_WrongSecret_ThrowsWithTheSignInError()
		{
			var ex = Assert.Throws<DcoClientException>(() => new DcoApiClient("backend-demo", "falsch").Login());

			Assert.StartsWith("Login to Datev failed: invalid_client", ex.Message);
		}

		[Fact]
		public void GetClients_ReturnsTheUsersClients()
		{
			var clients = LoggedIn().GetClients();

			Assert.Equal(new[] { "455148-1", "455148-2" }, clients.Select(c => c.Id));
			Assert.Equal(455148, clients[1].ConsultantNumber);
			Assert.Equal(2, clients[1].ClientNumber);
		}

		[Fact]
		public void GetClientDocumentTypes_ReturnsTheClientsTypes()
		{
			var types = LoggedIn().GetClientDocumentTypes("455148-1");

			Assert.Equal(new[] { "Rechnungseingang", "Rechnungsausgang", "Sonstige" }, types.Select(t => t.Name));
			Assert.Equal("credit", types[0].DebitCreditIdentifier);
		}

		[Fact]
		public void PutClientDocument_UploadsThePdfWithItsMetadata()
		{
			string pdf = WriteFile("Rechnung 4711.pdf", "%PDF-1.4\n%%EOF\n", Encoding.ASCII);
			string id = Guid.NewGuid().ToString();

			DcoDocument document = LoggedIn().PutClientDocument("455148-1", id,
				new DcoDocumentMetadata { DocumentType = "Rechnungseingang", Note = "Büro" }, pdf);

			Assert.Equal(id, document.Id);
			Assert.Equal("Rechnungseingang", document.DocumentType);
			Assert.Equal("Büro", document.Note);
			Assert.Equal("Rechnung 4711.pdf", document.Files.Single().Name);
			// The size is compared with the file on disk rather than a fixed number, so it counts
			// the bytes the encoding produced.
			Assert.Equal(new FileInfo(pdf).Length, document.Files.Single().Size);
		}

		[Fact]
		public void PostClientDtvfFile_ThenStatusAndProtocolOfTheJob()
		{
			// After the EXTF header and the column line come two records, hence RecordCount 2. The
			// semicolon inside "Müller; Mai" is quoted and must not split that field.
			string csv = WriteFile("EXTF_Buchungsstapel.csv",
				"\"EXTF\";700;21;\"Buchungsstapel\";12;20230601120000000;;\"RE\";\"\";\"\";455148;2;20230101;4;20230501;20230531\r\n" +
				"Umsatz (ohne Soll/Haben-Kz);Soll/Haben-Kennzeichen;Buchungstext\r\n" +
				"119,00;\"S\";\"Müller; Mai\"\r\n59,50;\"H\";\"Bürobedarf\"\r\n", Encoding.GetEncoding(1252));
			var client = LoggedIn();

			DcoDtvfFile file = client.PostClientDtvfFile("455148-2", csv);
			DcoDtvfFileStatus status = client.GetClientDtvfFile("455148-2", file.JobId);
			var protocol = client.GetClientDtvfFileProtocolEntries("455148-2", file.JobId);

			Assert.Equal("EXTF_Buchungsstapel.csv", file.Name);
			Assert.Equal("Buchungsstapel", file.Category);
			Assert.Equal(2, file.RecordCount);
			Assert.Equal(new FileInfo(csv).Length, file.Size);
			Assert.Equal(file.JobId, status.JobId);
			Assert.Equal(2, status.Status);
			Assert.Equal("2 Datensätze übernommen.", protocol.Single().Text);
		}

		[Fact]
		public void ApiError_ThrowsDcoApiExceptionWithTheParsedError()
		{
			var ex = Assert.Throws<DcoApiException>(() => LoggedIn().GetClientDocumentTypes("455148-3"));

			Assert.Equal("insufficient_permissions", ex.ApiError.Error);
			Assert.Equal("Keine Berechtigung für Mandant 455148-3.", ex.ApiError.ErrorDescription);
			Assert.Equal("403 Forbidden", ex.Status);
			// Request carries the method and the full URL, while Message uses only the path after
			// DatevApiUrl.
			Assert.Equal("GET " + _server.BaseAddress + "datev/accounting/v1/clients/455148-3/document-types", ex.Request);
			Assert.StartsWith("Error in GET /accounting/v1/clients/455148-3/document-types: Forbidden", ex.Message);
		}

		[Fact]
		public void ApiError_NonJsonBody_ThrowsDcoApiExceptionWithTheBody()
		{
			// No handler serves /kein-datev, so WebServer.Dispatch answers 404 with plain text.
			// Login still works because the OpenID address is unchanged, and the client puts the
			// non-JSON body into ErrorDescription.
			DcoApiClient.DatevApiUrl = _server.BaseAddress + "kein-datev";
			var client = LoggedIn();

			var ex = Assert.Throws<DcoApiException>(() => client.GetClients());

			Assert.Equal("404 NotFound", ex.Status);
			Assert.Equal("no API under /kein-datev/accounting/v1/clients", ex.ApiError.ErrorDescription);
		}

		[Fact]
		public void Guards_RefuseCallsBeforeTheyReachTheApi()
		{
			string pdf = WriteFile("a.pdf", "%PDF-1.4\n", Encoding.ASCII);

			// Each guard fails before any request: no Login, the id "4711" isn't a GUID, and the
			// path with ".fehlt" doesn't exist.
			Assert.Equal("Client not logged in", Assert.Throws<DcoClientException>(() => new DcoApiClient("backend-demo", "geheim").GetClients()).Message);
			Assert.Equal("Document-GUID invalid", Assert.Throws<DcoClientException>(() => LoggedIn().PutClientDocument("455148-1", "4711", new DcoDocumentMetadata(), pdf)).Message);
			Assert.StartsWith("File does not exist: ", Assert.Throws<DcoClientException>(() => LoggedIn().PostClientDtvfFile("455148-1", pdf + ".fehlt")).Message);
		}
	}
}
