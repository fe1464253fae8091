/*
 * Runs the Klarna Communicator against the /klarna/ handler of a local WebServer. The tests cover
 * the settlement CSV it writes into a temp folder, the refusal of a wrong password, the address
 * used in test mode and the rejection of a reversed date range. Each test gets its own server and
 * folder from field initialisers, and Dispose stops the server and deletes the folder.
 */
using System;
using System.IO;
using System.Linq;
using Ixnovia.Company.Klarna.Communicator;
using WebStandIn;
using Xunit;

namespace CsTests
{
	/// <summary>006 Klarna communicator against the web stand-in's /klarna/ (stubs/WebStandIn, data in Data/Klarna/).</summary>
	public class P006_KlarnaCommunicatorTests : IDisposable
	{
		/// <summary>
		/// Credentials the server accepts; Create takes only the password so a test can pass a
		/// wrong one.
		/// </summary>
		private const string User = "K501234_8f3c2a9b7d11", Password = "klarna_live_api_Zk2wQp7s9Lx4";
		private readonly WebServer _server = WebServer.Start();
		/// <summary>
		/// CreateDirectory returns a DirectoryInfo, so the folder exists as soon as the instance is
		/// built, and FullName keeps its absolute path.
		/// </summary>
		private readonly string _folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "P006_" + Guid.NewGuid().ToString("N"))).FullName;

		public void Dispose()
		{
			_server.Dispose();
			Directory.Delete(_folder, true);
		}

		private Communicator Create(string password)
		{
			// The third argument is the test-mode flag; with false, requests go to BaseUrl.
			return new Communicator(User, password, false) { BaseUrl = _server.BaseAddress + "klarna/", OutputFolder = _folder };
		}

		[Fact]
		public void GetSettlementFromKlarna_SavesThePayoutsOfTheRangeWithTheirTransactions()
		{
			var communicator = Create(Password);
			bool completed = false;
			communicator.ProcessComplete += sender => completed = true;

			// The last argument becomes the suffix of the saved file's name.
			string csv = communicator.GetSettlementFromKlarna(new DateTime(2024, 1, 1), new DateTime(2024, 1, 15), 7);

			string file = Path.Combine(_folder, "KlarnaSettlementPayoutsSummaryWithTransactions_7.csv");
			Assert.Equal(new[] { file }, communicator.CSVFullFileNames);
			// The returned text matches the saved file, and Trim ignores any difference in
			// trailing line breaks.
			Assert.Equal(csv.Trim(), File.ReadAllText(file).Trim());
			// Empty entries are dropped, leaving the summary column names and the summary values
			// as the first two rows.
			var rows = csv.Split('\n').Where(r => r != "").ToArray();
			Assert.StartsWith("summary_total_sale_amount;", rows[0]);
			// Summary amounts use a decimal point rather than a comma, and the range is given as
			// UTC timestamps covering whole days.
			Assert.Equal("428.70;-13.90;-119.00;0.00;0.00;0.00;0.00;0.00;0.00;295.80;0.00;EUR;2024-01-01T00:00:00Z;2024-01-15T23:59:59Z", rows[1]);
			// Rows that carry the user's id as a field are the payouts, and field 11 holds their
			// reference.
			Assert.Equal(new[] { "XISA24010501", "XISA24011201" }, rows.Where(r => r.Contains(";K501234;")).Select(r => r.Split(';')[11]));
			// Transactions are counted by their type prefix across both payouts.
			Assert.Equal(7, rows.Count(r => r.StartsWith("SALE;") || r.StartsWith("FEE;") || r.StartsWith("RETURN;")));
			Assert.True(completed);
		}

		[Fact]
		public void WrongCredentials_AreRefused()
		{
			var communicator = Create("falsch");
			bool failed = false;
			communicator.ProcessFailed += sender => failed = true;

			// With the flag true, the refusal is thrown as an ArgumentException with this message.
			Assert.Equal("Die Zugangsdaten wurden abgelehnt.", Assert.ThrowsAny<ArgumentException>(() => communicator.TestConnection(true)).Message);
			Assert.True(communicator.TestConnection(false));
			Assert.Equal("Die Zugangsdaten wurden abgelehnt.", Assert.ThrowsAny<ArgumentException>(() => communicator.GetSettlementFromKlarna(new DateTime(2024, 1, 1), new DateTime(2024, 1, 31), 1)).Message);
			// ProcessFailed was raised when the settlement request was refused.
			Assert.True(failed);
			Assert.Empty(Directory.GetFiles(_folder));
		}

		[Fact]
		public void TestConnection_InTestModeAsksTheTestAddress()
		{
			// Test mode is on, so the wrong password goes to TestBaseUrl, where the Klarna handler
			// refuses it.
			var communicator = new Communicator(User, "falsch", true) { BaseUrl = _server.BaseAddress + "live/", TestBaseUrl = _server.BaseAddress + "klarna/" };

			Assert.ThrowsAny<ArgumentException>(() => communicator.TestConnection(true));
		}

		[Fact]
		public void InvalidDateRange_IsRefusedWithItsMessage()
		{
			var communicator = Create(Password);

			var ex = Assert.ThrowsAny<ArgumentException>(() => communicator.GetSettlementFromKlarna(new DateTime(2024, 1, 31), new DateTime(2024, 1, 1), 1));

			Assert.Equal("Ungültiger Zeitraum: Das Startdatum liegt nach dem Enddatum.", ex.Message);
			// The reversed range is refused before any file is written.
			Assert.Empty(Directory.GetFiles(_folder));
		}
	}
}
