using Ixnovia.Company.EBay.Model;
using System;
namespace Ixnovia.Company.EBay.Connector
{
    public class NexusValues
    {
        public System.DateTime TransactionDate { get; internal set; }


        public System.String Type { get; internal set; }


        /// <summary>
        /// Unique identifier of the order. This identifier is the same value as the orderId field of the order.(Sample: 121163724789)
        /// </summary>
        public System.String OrderId { get; internal set; }


        public string TransactionId { get; set; }


        public System.String Buyer { get; internal set; }


        public System.DateTime PayoutDate { get; internal set; }


        /// <summary>
        /// Unique identifier of the payout. Required for DISPUTE transactions. For all other transactions, if the payout has not yet been generated, this field and its value are not returned.(Sample: 9XDR51938DJ87515G)
        /// </summary>
        public System.String PayoutId { get; set; }


        /// <summary>
        /// The three-digit ISO-4217 code representing the currency of the amount. For implementation help, refer to https://developer.ebay.com/api-docs/sell/static/standard-types/types-currency-code-maintenance-list.html(Sample: USD)
        /// </summary>
        public System.String PayoutCurrency { get; internal set; }


        public System.Decimal PayoutAmount { get; internal set; }


        public System.String TransactionFeeType { get; internal set; }


        public System.String PayoutStatus { get; set; }


        public System.Decimal EbayCollectedTaxAmount { get; set; }


        public System.String EbayCollectedTaxCurrency { get; set; }


        public System.Decimal ConvertedFromValue { get; set; }


        public System.String ConvertedFromCurrency { get; internal set; }


        public System.Decimal ExchangeRate { get; internal set; }


        public System.Decimal TransactionAmount { get; internal set; }


        public System.String TransactionCurrency { get; internal set; }


        /// <summary>
        /// ID of the NON_SALE_CHARGE, SHIPPING_LABEL, or TRANSFER transaction. This value can be used to associate the transaction ID with the NON_SALE_CHARGE, SHIPPING_LABEL, or TRANSFER.(Sample: 202145325133)
        /// </summary>
        public System.String ReferenceId { get; set; }


        public System.Decimal TotalFeeBasisAmount { get; set; }


        public System.Decimal TotalFeeAmount { get; internal set; }


        public System.Decimal HighItemNotAsDescribedFeeSum { get; set; }


        public System.Decimal BelowStandardServiceFeeSum { get; set; }


        public System.Decimal InternationalFeeSum { get; set; }


        public System.Decimal FixedFeeSum { get; set; }


        public System.Decimal OtherFeesSum { get; set; }
    }
}
