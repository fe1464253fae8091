/*
 * Runs the nexuspixi Client against a local SOAP server that each test starts and disposes at the
 * end of its using block. The first test fetches invoices with a row count of 2, fewer than the
 * five invoices in the range. It checks the rows, the progress events and the per-invoice net
 * totals in both output types. The second test checks that a wrong password or namespace raises a
 * typed exception and that no call is retried.
 */
using System;
using System.Data;
using System.Linq;
using meltenex.Connectors.Pixi.Exceptions;
using meltenex.nexuspixi;
using Xunit;

namespace CsTests
{
    // 033's Client against the pixi* SOAP stand-in (stubs/WebStandIn, Data/Pixi/Pixi.xml) on a free 127.0.0.1 port.
    public class P033_NexusPixiClientTests
    {
        [Fact]
        public void GetInvoices_PagesThroughMoreInvoicesThanRowCount()
        {
            using (var server = WebStandIn.WebServer.Start())
            {
                var client = new Client().Connect(new Uri(server.BaseAddress + "pixi/"), "urn:pixi-standin:api", "apiuser", "Geheim1");
                var progress = 0;
                // One progress event is expected per invoice, five in all.
                client.ClientProgress += (s, e) => progress++;

                DataTable table = client.GetInvoices(new DateTime(2025, 1, 1), new DateTime(2025, 2, 28), 2);

                // Distinct collapses the several article rows of each invoice, so five numbers
                // show that paging went past the first two invoices.
                var invoices = table.Rows.Cast<DataRow>().Select(r => (string)r["InvoiceNo"]).Distinct().ToArray();
                Assert.Equal(new[] { "RE-25-0001", "RE-25-0002", "RE-25-0003", "RE-25-0004", "RE-25-0005" }, invoices);
                Assert.Equal(5, progress);
                // one row per article line (special lines left out), plus RE-25-0003's voucher line
                Assert.Equal(new[] { "TEP-200", "BUCH-17", "HOCHB-1", "KISS-40", "DECKE-1", "KERZE-3", "VHCR", "SAAT-5", "TEP-120" },
                    table.Rows.Cast<DataRow>().Select(r => (string)r["ArticleNo"]));
                // every row of an invoice carries the invoice's net total, in the detailed and in the summary output
                Assert.All(table.Rows.Cast<DataRow>().GroupBy(r => r["InvoiceNo"]), g => Assert.Single(g.Select(r => r["TotalNetAmount"]).Distinct()));
                // TYPE_P1 selects the summary output, which must still fill TotalNetAmount on
                // every row.
                DataTable summary = client.GetInvoices(new DateTime(2025, 1, 1), new DateTime(2025, 2, 28), 2, Client.OUTPUT_TYPE.TYPE_P1);
                Assert.All(summary.Rows.Cast<DataRow>(), r => Assert.NotEqual(DBNull.Value, r["TotalNetAmount"]));
            }
        }

        [Fact]
        public void GetShops_WrongPasswordOrNamespace_ThrowsWithoutRetrying()
        {
            using (var server = WebStandIn.WebServer.Start())
            {
                var uri = new Uri(server.BaseAddress + "pixi/");
                var retries = 0;
                var wrongPassword = new Client().Connect(uri, "urn:pixi-standin:api", "apiuser", "falsch", 3, 1);
                // Only this client counts retries, so the zero at the end shows the rejected
                // password was not retried.
                wrongPassword.CallRetried += (s, e) => retries++;

                Assert.Throws<InvalidCredentialsException>(() => wrongPassword.GetShops());
                var wrongNamespace = Assert.Throws<InvalidNamespaceException>(() => new Client().Connect(uri, "urn:anders", "apiuser", "Geheim1").GetShops());
                // The message must name the namespace the server expects.
                Assert.Contains("urn:pixi-standin:api", wrongNamespace.Message);
                Assert.Equal(0, retries);
            }
        }
    }
}
