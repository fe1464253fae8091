/*
 * Runs the Kaufland Communicator against the /kaufland/ handler of a local WebServer. The tests
 * request a booking report for a new period, reuse a finished report for a known period, and
 * refuse a wrong secret key and a reversed date range. The server starts with 30 reports, so a
 * newly requested report is found on the second page of the report list. The saved file is named
 * after the report id. Each test has its own server and temp folder, removed in Dispose.
 */
using System;
using System.IO;
using System.Linq;
using Ixnovia.Company.Real.Communicator;
using WebStandIn;
using Xunit;

namespace CsTests
{
	/// <summary>009 Kaufland communicator against the web stand-in's /kaufland/ (stubs/WebStandIn, data in Data/Kaufland/):
	/// 30 reports are there at start, so a new one lies on the second page of reports/seller.</summary>
	public class P009_KauflandCommunicatorTests : IDisposable
	{
		/// <summary>
		/// Keys the server accepts; Create varies only the secret key.
		/// </summary>
		private const string ClientKey = "8b1d5c0f2e7a4d93b6c1a0e9f8d7c6b5";
		private const string SecretKey = "f0e5669dddf10c10a40e32881e006b23433b409f447b4ede50710128d96678b0";
		private readonly WebServer _server = WebServer.Start();
		private readonly string _folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "P009_" + Guid.NewGuid().ToString("N"))).FullName;

		public void Dispose()
		{
			_server.Dispose();
			Directory.Delete(_folder, true);
		}

		private Communicator Create(string secretKey)
		{
			// BaseUrl includes the API version path, so requests reach the handler's v1 routes.
			return new Communicator(secretKey, ClientKey) { BaseUrl = _server.BaseAddress + "kaufland/api/v1/" };
		}

		[Fact]
		public void GetBookingReportFromReal_NewPeriod_RequestsPollsAndSavesTheReport()
		{
			var communicator = Create(SecretKey);

			communicator.GetBookingReportFromReal(new DateTime(2024, 2, 1), new DateTime(2024, 2, 29, 23, 59, 59), _folder, 5000);

			// The expected path joins folder and file name with a backslash, the Windows
			// separator.
			Assert.Equal(_folder + @"\5031_Kaufland.csv", communicator.CSVFullFileName);
			var lines = File.ReadAllLines(Path.Combine(_folder, "5031_Kaufland.csv"));
			Assert.Equal("id_booking;ts_created;booking_type;id_order;amount;currency;description", lines[0]);
			// Four bookings follow the column-name row.
			Assert.Equal(new[] { "900301", "900302", "900303", "900304" }, lines.Skip(1).Select(l => l.Split(';')[0]));
		}

		[Fact]
		public void GetBookingReportFromReal_DoneReportOfThePeriod_IsSavedWithoutNewRequest()
		{
			var communicator = Create(SecretKey);

			// The server already holds a finished report for this period, so that report's id
			// names the file.
			communicator.GetBookingReportFromReal(new DateTime(2024, 1, 1), new DateTime(2024, 1, 31, 23, 59, 59), _folder, 5000);

			Assert.Equal(_folder + @"\5029_Kaufland.csv", communicator.CSVFullFileName);
			// The header row and four bookings make five lines; Trim drops a trailing line break
			// that would add an empty entry.
			Assert.Equal(5, File.ReadAllText(Path.Combine(_folder, "5029_Kaufland.csv")).Trim().Split('\n').Length);
		}

		[Fact]
		public void WrongKey_IsRefused()
		{
			var communicator = Create("falsch");

			// With the flag true, a refused key throws; the correct key gives true.
			Assert.Equal("Die Zugangsdaten wurden abgelehnt.", Assert.Throws<ArgumentException>(() => communicator.TestConnection(true)).Message);
			Assert.True(communicator.TestConnection(false));
			Assert.True(Create(SecretKey).TestConnection(true));
		}

		[Fact]
		public void InvalidDateRange_IsRefusedWithItsMessage()
		{
			var ex = Assert.Throws<ArgumentException>(() => Create(SecretKey).GetBookingReportFromReal(new DateTime(2024, 2, 2), new DateTime(2024, 2, 1), _folder, 5000));

			Assert.Equal("Ungültiger Zeitraum: Das Startdatum liegt nach dem Enddatum.", ex.Message);
			// Refused before anything is saved.
			Assert.Empty(Directory.GetFiles(_folder));
		}
	}
}
