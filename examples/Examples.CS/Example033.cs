/*
 * Connects with a base URI, API namespace and credentials, lists the shop IDs, and fetches the
 * invoice lines of a date period. The rows per fetch default to 1000. It prints the column names
 * and then four named columns of each row, so a result missing one of those columns fails on
 * access.
 */
using System;
using System.Data;
using System.Linq;
using meltenex.nexuspixi;

namespace Examples
{
    /// <summary>033: connects to a pixi* API, lists its shops and prints the invoice lines of a period.</summary>
    public static class Example033
    {
        public static int Run(string[] args)
        {
            if (args.Length < 6)
            {
                Console.Error.WriteLine("Aufruf: 033 <Basisadresse> <API-Namespace> <Benutzer> <Passwort> <von> <bis> [<Zeilen je Abruf>]");
                return 2;
            }
            // Connect returns the client used for the following calls, so both requests go through
            // that connection.
            var client = new Client().Connect(new Uri(args[0]), args[1], args[2], args[3]);
            Console.WriteLine("Shops: " + string.Join(", ", client.GetShops().Select(s => s.ShopID)));
            var table = client.GetInvoices(DateTime.Parse(args[4]), DateTime.Parse(args[5]), args.Length > 6 ? int.Parse(args[6]) : 1000);
            Console.WriteLine($"{table.Rows.Count} Rechnungszeilen, Spalten: {string.Join(", ", table.Columns.Cast<DataColumn>().Select(c => c.ColumnName))}");
            foreach (DataRow row in table.Rows)
                Console.WriteLine($"  {row["ShopID"]} | {row["InvoiceNo"]} | {row["InvoiceDate"]} | {row["TotalGrossAmount"]}");
            return 0;
        }
    }
}
