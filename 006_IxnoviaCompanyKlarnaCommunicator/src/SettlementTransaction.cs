/*
 * Holds one transaction row of a settlement report, twelve fields in header column order;
 * ReadTransaction builds it and MappingAPIToFTP turns it into an FTP row.
 */
using System;

namespace Ixnovia.Company.Klarna.Communicator
{
    public class SettlementTransaction
    {
        /// <summary>
        /// ReadTransaction passes its twelve split fields by position, so this order must match the
        /// transaction header.
        /// </summary>
        public SettlementTransaction(string type, DateTime captureDate, DateTime saleDate,
            string orderID, string shortOrderID, string captureID, string merchantReference1, 
            string merchantReference2, decimal amount, string postingCurrency, string refundID, 
            string purchaseCountry)
        {
            Type = type;
            CaptureDate = captureDate;
            SaleDate = saleDate;
            OrderID = orderID;
            ShortOrderID = shortOrderID;
            CaptureID = captureID;
            MerchantReference1 = merchantReference1;
            MerchantReference2 = merchantReference2;
            Amount = amount;
            PostingCurrency = postingCurrency;
            RefundID = refundID;
            PurchaseCountry = purchaseCountry;
        }

        public string Type { get; }

        public DateTime CaptureDate { get; }

        public DateTime SaleDate { get; }

        public string OrderID { get; }

        public string ShortOrderID { get; }

        public string CaptureID { get; }

        public string MerchantReference1 { get; }

        public string MerchantReference2 { get; }

        public decimal Amount { get; }

        public string PostingCurrency { get; }

        /// <summary>
        /// Empty for non-refund rows, in which case MappingAPIToFTP uses OrderID as the second
        /// invoice number.
        /// </summary>
        public string RefundID { get; }

        public string PurchaseCountry { get; }

    }
}
