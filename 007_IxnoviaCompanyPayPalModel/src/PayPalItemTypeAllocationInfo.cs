using System;
using System.Collections.Generic;

namespace Ixnovia.Company.PayPal.Model
{
    /// <summary>
    ///  Contains the settings to allocate a PayPal item type to a posting account and book text
    /// </summary>
    public class PayPalItemTypeAllocationInfo
    {
        // the priority of the item. The last one, that applies, will be taken. So, every item can have 2 or more entries. Each one with a higher priority
        public int Priority { get; set; }

        // the item type as from Type in the PayPal download file. If PayPalItemType is larger -1, all other values must be -1
        public int PayPalItemType { get; set; } = -1;

        // if the next properties are set, PayPalItemType must be -1

        // te(s) from the PayPal CSV file to apply to this payPalItem type
        public List<string> TECodes { get; set; }

        // description(s) from the PayPal CSV file to apply to this payPalItem type. The description found in the CSV file must contain one of the provided strings.
        public List<string> Descriptions { get; set; }

        // flags if the mails have to be equal or must contain each other (from contains to)
        public bool MailsMustBeEqual { get; set; } = false;

        // the text for the book column
        public string DescriptionToApply { get; set; } = "";
        public int GrossAmtCdT { get; set; } = -1;
        public int NetAmtCdT { get; set; } = -1;
        public int FeeAmtCdt { get; set; } = -1;

        // needs to exchange the gross amount of the currency of the gross double column to the booking currency amount
        public bool NeedsInvoiceCurrencyExchangeRate { get; set; } = false;

        // the column index with the From mail
        public int FromMailCdt { get; set; } = -1;

        // the column index with the To mail
        public int ToMailCdt { get; set; } = -1;

        // the column index with the txn ref (the corresponding invoice number)
        public int TxnRefCdt { get; set; } = -1;
    }
}
