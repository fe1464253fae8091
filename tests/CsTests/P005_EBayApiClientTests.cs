/*
 * Runs EBayApiClient against the eBay handler of a local WebServer. The constructor points the
 * client's static API addresses and the OAuth production token endpoint at that server, and
 * Dispose puts the public addresses back. These settings are static, so any code that reads them
 * gets the redirected addresses until Dispose runs. The tests download payouts as CSV files into a
 * temp folder, parse them with Rows, and check that a refused refresh token raises the token
 * endpoint's error.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using eBay.ApiClient.Auth.OAuth2.Model;
using Ixnovia.Company.EBay.Connector;
using WebStandIn;
using Xunit;

namespace CsTests
{
    // 005 EBayApiClient against the eBay handler of the web stand-in (stubs/WebStandIn, data Data/EBay/), never eBay.
    public class P005_EBayApiClientTests : IDisposable
    {
        /// <summary>
        /// Started for each test instance; its BaseAddress is the prefix of every redirected
        /// endpoint.
        /// </summary>
        private readonly WebServer _server = WebServer.Start();
        /// <summary>
        /// The test does not create this folder, so Dispose checks that it exists before deleting
        /// it.
        /// </summary>
        private readonly string _folder = Path.Combine(Path.GetTempPath(), "P005_" + Guid.NewGuid().ToString("N"));

        public P005_EBayApiClientTests()
        {
            // The api and apiz base addresses both go to the same handler path.
            EBayApiClient.EBayApiUrl = EBayApiClient.EBayApizUrl = _server.BaseAddress + "ebay";
            OAuthEnvironment.PRODUCTION.TokenEndpoint = _server.BaseAddress + "ebay/identity/v1/oauth2/token";
        }

        public void Dispose()
        {
            // Restores the public endpoints so that later code does not reach the server after it
            // has been disposed.
            EBayApiClient.EBayApiUrl = "https://api.ebay.com";
            EBayApiClient.EBayApizUrl = "https://apiz.ebay.com";
            OAuthEnvironment.PRODUCTION.TokenEndpoint = "https://api.ebay.com/identity/v1/oauth2/token";
            _server.Dispose();
            if (Directory.Exists(_folder)) Directory.Delete(_folder, true);
        }

        // The CSV's transaction rows (after seller, amount, blank and header line) as column name -> value.
        private static List<Dictionary<string, string>> Rows(string[] lines)
        {
            // The file starts with a seller line, an amount line and a blank line, then the column
            // names at index 3; transaction rows follow.
            var header = lines[3].Split(';');
            // Zip pairs names and values by position and stops at the shorter list, so a short row
            // yields fewer keys. A repeated column name would make ToDictionary throw.
            return lines.Skip(4).Select(l => header.Zip(l.Split(';'), (h, v) => new { h, v }).ToDictionary(x => x.h, x => x.v)).ToList();
        }

        [Fact]
        public async Task DownloadPayoutsAsCSV_PagedPayoutsAndTransactions_WritesOneCsvPerPayoutWithItsRowsAndFees()
        {
            // Limit 2: the three March payouts come on two pages, the three transactions of 6000000002 too.
            var client = new EBayApiClient("beispiel-refresh-token", _folder) { SellerName = "beispiel-haendler", Limit = 2 };
            var messages = new List<string>();
            // Collects every progress message and leaves the cancel flag untouched.
            client.ProcessProgress += (object sender, int value, string message, ref bool cancel) => messages.Add(message);

            var paths = await client.DownloadPayoutsAsCSV(new DateTime(2024, 3, 1), new DateTime(2024, 3, 31));

            // Each file is named after the seller, the period and one payout id, and the paths
            // come back with the highest id first.
            Assert.Equal(new[] { "6000000004", "6000000003", "6000000002" }.Select(id => Path.Combine(_folder, "eBay_beispiel-haendler_2024-03-01_2024-03-31_" + id + ".csv")), paths);
            var lines = File.ReadAllLines(paths[2]);
            // The amount uses a decimal comma with the currency after it.
            Assert.Equal(new[] { "Verkäufer;beispiel-haendler", "Betrag;142,40 EUR", "" }, lines.Take(3));
            var rows = Rows(lines);
            Assert.Equal(new[] { "01-11000-00002", "01-11000-00003", "5000000000001" }, rows.Select(r => r["TransactionId"]));
            // The third row has a negative amount, and below it shows a fee of 0,00 and its own
            // ReferenceId.
            Assert.Equal(new[] { "44,15", "104,65", "-6,40" }, rows.Select(r => r["TransactionAmount"]));
            Assert.Equal(new[] { "-5,85", "-15,35", "0,00" }, rows.Select(r => r["TotalFeeAmount"]));
            // A fee part that does not apply reads 0 with no decimals, while TotalFeeAmount reads
            // 0,00.
            Assert.Equal(new[] { "-0,35", "-0,35", "0" }, rows.Select(r => r["FixedFeeSum"]));
            Assert.Equal(new[] { "0", "-1,80", "0" }, rows.Select(r => r["InternationalFeeSum"]));
            Assert.Equal("110000000001", rows[2]["ReferenceId"]);
            var refund = Rows(File.ReadAllLines(paths[0]));
            Assert.Equal(new[] { "SALE", "REFUND" }, refund.Select(r => r["Type"]));
            Assert.Equal(new[] { "-13,15", "0,00" }, refund.Select(r => r["TotalFeeAmount"]));
            Assert.Equal(new[] { "-4,00", "0" }, refund.Select(r => r["BelowStandardServiceFeeSum"]));
            Assert.Single(Rows(File.ReadAllLines(paths[1])));
            // The progress text counts fetched payouts against the total.
            Assert.Contains("ebay Payouts werden abgerufen .... (3 von 3)", messages);
        }

        [Fact]
        public async Task DownloadPayoutsAsCSV_PayoutWithoutTransactions_WritesNoFileAndGoesOn()
        {
            var client = new EBayApiClient("beispiel-refresh-token", _folder) { SellerName = "beispiel-haendler" };

            // This range holds only a payout without transactions, so no file is written.
            Assert.Empty(await client.DownloadPayoutsAsCSV(new DateTime(2024, 5, 1), new DateTime(2024, 5, 31)));
            // With the previous month added, one file comes back, so the empty payout does not
            // stop the others.
            Assert.Single(await client.DownloadPayoutsAsCSV(new DateTime(2024, 4, 1), new DateTime(2024, 5, 31)));
            // The same range with DateTimeKind.Local must still yield one file.
            Assert.Single(await client.DownloadPayoutsAsCSV(new DateTime(2024, 4, 1, 0, 0, 0, DateTimeKind.Local), new DateTime(2024, 5, 31, 0, 0, 0, DateTimeKind.Local)));
        }

        [Fact]
        public async Task TestConnection_RefusedRefreshToken_ThrowsTheTokenEndpointsError()
        {
            var client = new EBayApiClient("abgelaufener-token", _folder);

            // ThrowsAnyAsync accepts the eBay library's own exception type, which is then checked
            // by name.
            var ex = await Assert.ThrowsAnyAsync<Exception>(() => client.TestConnection());

            Assert.Equal("APIBadRequestException", ex.GetType().Name);
            Assert.Contains("invalid_grant", ex.Message);
        }
    }
}
