/*
 * Renders regrouped settlement transactions as semicolon-separated CSV text with German column
 * labels, one text per payout date, each paired with a file path under an output folder; nothing
 * is written to disk here. FTPSettlement holds a payout date and its rows, and
 * FTPSettlementTransaction holds one row whose fields follow the column order.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.IO;

namespace Ixnovia.Company.Klarna.Communicator
{
    public class FTPSettlement
    {
        public FTPSettlement(DateTime paymentDate)
        {
            PaymentDate = paymentDate;
        }

        public DateTime PaymentDate { get; }
        /// <summary>
        /// Must be set before FTPSettlementsToSettlementCSV runs, because that method enumerates
        /// it; MappingAPIToFTP assigns it.
        /// </summary>
        public List<FTPSettlementTransaction> Transactions{ get; set; }

        private const string DateTimeFormat = "yyyy-MM-dd";

        /// <summary>
        /// Thirteen columns; each row writes thirteen values and leaves the fifth and eighth, tax
        /// amount and tax, empty.
        /// </summary>
        private const string SettlementHeader = "Datum;Typ;Währung;Betrag;MwSt Betrag;Klarna Rechnungsnummer;" +
                "Bestellnummer;Mwst.;Shop ID;Klarna Rechnungsnummer2;Payment Date;Bestellnummer2;Klarna BestellNummer";

        /// <summary>
        /// Returns one pair per settlement: Item1 is outputFolder joined with FTPSettlement_, the
        /// payout date as yyyyMMdd and .csv, and Item2 is the CSV text; settlements on the same day
        /// at different times get the same path.
        /// </summary>
        public static List<Tuple<string, string>> FTPSettlementsToSettlementCSV(List<FTPSettlement> ftpSettlementsFiles, string outputFolder)
        {
            List<Tuple<string, string>> tuples = new List<Tuple<string, string>>();
            foreach (var ftpSettlement in ftpSettlementsFiles)
            {
                var csv = new StringBuilder();
                csv.AppendLine(SettlementHeader);
                foreach (var transaction in ftpSettlement.Transactions)
                {
                    // Amount is formatted with the current culture's decimal separator, while
                    // dates use yyyy-MM-dd.
                    csv.AppendLine(
                         transaction.Date.ToString(DateTimeFormat) + ";" +
                         transaction.Type + ";" +
                         transaction.Currency + ";" +
                         transaction.Amount.ToString() + ";" +
                         ";" +
                         transaction.KlarnaInvoiceNo + ";" +
                         transaction.OrderID + ";" +
                         ";" +
                         transaction.ShopID + ";" +
                         transaction.KlarnaInvoiceNo2 + ";" +
                         transaction.PaymentDate.ToString(DateTimeFormat) + ";" +
                         transaction.OrderID2 + ";" +
                         transaction.KlarnaOrderID);

                }
                tuples.Add(new Tuple<string, string>(Path.Combine(outputFolder, "FTPSettlement_" +
                                 ftpSettlement.PaymentDate.ToString("yyyyMMdd") + ".csv"), csv.ToString()));
            }
            return tuples;
        }

    }

    /// <summary>
    /// Constructor parameters follow the CSV column order; TaxAmount and Tax are stored, but their
    /// columns are written empty.
    /// </summary>
    public class FTPSettlementTransaction
    {
        public FTPSettlementTransaction(DateTime date, string type, string currency, decimal amount, 
            decimal taxAmount, string klarnaInvoiceNo, string orderID,
            decimal tax, string shopID, string klarnaInvoiceNo2, DateTime paymentDate, 
            string orderID2, string klarnaOrderID)
        {
            Date = date;
            Type = type;
            Currency = currency;
            Amount = amount;
            TaxAmount = taxAmount;
            KlarnaInvoiceNo = klarnaInvoiceNo;
            OrderID = orderID;
            Tax = tax;
            ShopID = shopID;
            KlarnaInvoiceNo2 = klarnaInvoiceNo2;
            PaymentDate = paymentDate;
            OrderID2 = orderID2;
            KlarnaOrderID = klarnaOrderID;
        }

        public DateTime Date { get; }
        public string Type { get; set; }
        public string Currency { get; }
        public decimal Amount { get; set; }
        public decimal TaxAmount { get; }
        public string KlarnaInvoiceNo { get; }
        public string OrderID { get; }
        public decimal Tax { get; }
        public string ShopID { get; }
        public string KlarnaInvoiceNo2 { get; }
        public DateTime PaymentDate { get; }
        public string OrderID2 { get; }
        public string KlarnaOrderID { get; }
    }
}
