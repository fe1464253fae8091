// Stand-in for Klarna's (and Kustom's) settlements API, as 006 (Ixnovia.Company.Klarna.Communicator) calls it; not
// Klarna's service. GET /klarna/settlements/v1/reports/payouts-summary-with-transactions?start_date&end_date with Basic
// auth answers the CSV of the merchant's payouts whose payout date lies in the range, with their transactions and
// totals summed from Data/Klarna/transactions.csv; the user comes from Data/Klarna/users.csv (401 for others).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;

namespace WebStandIn
{
    public sealed class KlarnaHandler : IApiHandler
    {
        // Transaction types summed into the payout's total columns, in the order of the payout header.
        private static readonly string[] TotalTypes = { "SALE", "FEE", "RETURN", "REVERSAL", "COMMISSION", "HOLDBACK", "REPAY", "RELEASE", "FEE_CORRECTION" };

        private const string SummaryHeader = "summary_total_sale_amount;summary_total_fee_amount;summary_total_return_amount;summary_total_reversal_amount;summary_total_commission_amount;summary_total_holdback_amount;summary_total_repay_amount;summary_total_release_amount;summary_total_fee_correction_amount;summary_total_settlement_amount;summary_total_tax_amount;summary_settlement_currency;summary_payout_date_start;summary_payout_date_end";
        private const string PayoutHeader = "total_sale_amount;total_fee_amount;total_return_amount;total_reversal_amount;total_commission_amount;total_holdback_amount;total_repay_amount;total_release_amount;total_fee_correction_amount;total_settlement_amount;total_tax_amount;payment_reference;settlement_currency;payout_date;merchant_id;merchant_settlement_type";

        public string Prefix => "/klarna/";

        public void Handle(HttpListenerContext context, string path)
        {
            if (path.TrimEnd('/') != "settlements/v1/reports/payouts-summary-with-transactions")
            {
                WebServer.Respond(context, 404, "application/json", "{\"error_code\":\"NOT_FOUND\"}");
                return;
            }
            string merchant = Merchant(context.Request);
            if (merchant == null)
            {
                WebServer.Respond(context, 401, "application/json", "{\"error_code\":\"UNAUTHORIZED\"}");
                return;
            }
            DateTime start, end;
            if (!TryDate(context.Request.QueryString["start_date"], out start) || !TryDate(context.Request.QueryString["end_date"], out end))
            {
                WebServer.Respond(context, 400, "application/json", "{\"error_code\":\"BAD_VALUE\",\"error_messages\":[\"start_date and end_date (yyyy-MM-dd) are required\"]}");
                return;
            }

            var payouts = Rows("payouts.csv").Where(p => p[3] == merchant && ParseTime(p[2]).Date >= start && ParseTime(p[2]).Date <= end).ToList();
            var transactions = Rows("transactions.csv").ToLookup(t => t[0]);
            var summary = new decimal[11];
            var body = new StringBuilder();
            foreach (var payout in payouts)
            {
                var totals = Totals(transactions[payout[0]]);
                for (int i = 0; i < totals.Length; i++) summary[i] += totals[i];
                body.Append(PayoutHeader).Append('\n')
                    .Append(string.Join(";", totals.Select(Amount))).Append(';').Append(string.Join(";", payout)).Append('\n')
                    .Append(string.Join(";", Header("transactions.csv").Skip(1))).Append('\n');
                foreach (var transaction in transactions[payout[0]])
                    body.Append(string.Join(";", transaction.Skip(1))).Append('\n');
            }
            string currency = payouts.Select(p => p[1]).FirstOrDefault() ?? "EUR";
            string csv = SummaryHeader + "\n" + string.Join(";", summary.Select(Amount)) + ";" + currency + ";"
                         + start.ToString("yyyy-MM-dd'T'00:00:00'Z'") + ";" + end.ToString("yyyy-MM-dd'T'23:59:59'Z'") + "\n" + body;
            WebServer.Respond(context, 200, "text/csv", csv);
        }

        // Payout totals: one column per type of TotalTypes, then the settlement (all amounts) and the tax amount.
        private static decimal[] Totals(IEnumerable<string[]> transactions)
        {
            var totals = new decimal[11];
            foreach (var t in transactions)
            {
                decimal amount = decimal.Parse(t[9], CultureInfo.InvariantCulture);
                int column = Array.IndexOf(TotalTypes, t[1]);
                if (column >= 0) totals[column] += amount;
                if (t[1] == "TAX") totals[10] += amount;
                totals[9] += amount;
            }
            return totals;
        }

        /// <summary>The merchant of the Basic-auth user of Data/Klarna/users.csv, or null.</summary>
        private static string Merchant(HttpListenerRequest request)
        {
            string credentials = WebServer.BasicCredentials(request);
            return Rows("users.csv").Where(u => u[0] + ":" + u[1] == credentials).Select(u => u[2]).FirstOrDefault();
        }

        private static bool TryDate(string text, out DateTime date)
        {
            return DateTime.TryParseExact(text ?? "", "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, out date);
        }

        private static DateTime ParseTime(string text)
        {
            return DateTime.Parse(text, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
        }

        private static string Amount(decimal amount)
        {
            return amount.ToString("0.00", CultureInfo.InvariantCulture);
        }

        private static string[] Header(string file)
        {
            return File.ReadLines(Path.Combine(WebServer.DataFolder, "Klarna", file)).First().Split(';');
        }

        private static IEnumerable<string[]> Rows(string file)
        {
            return File.ReadLines(Path.Combine(WebServer.DataFolder, "Klarna", file)).Skip(1).Where(l => l.Trim() != "").Select(l => l.Split(';'));
        }
    }
}
