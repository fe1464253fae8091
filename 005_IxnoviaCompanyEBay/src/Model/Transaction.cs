/*
 * Defines the classes Newtonsoft.Json fills from transaction JSON. A Transaction holds Amount
 * objects, a fee jurisdiction, references and order line items, and each line item carries its own
 * marketplace fees. Every amount, rate and date arrives as a string, so numbers and dates must be
 * parsed before any arithmetic. Transaction's five decimal fee sums have no JsonProperty attribute
 * and stay zero unless a same-named JSON field or later code sets them.
 */
using Newtonsoft.Json;
using System.Collections.Generic;

namespace Ixnovia.Company.EBay.Model
{
    /// <summary>
    /// A money value with optional conversion data; every field is text and is null when absent
    /// from the JSON.
    /// </summary>
    public class Amount
    {
        [JsonProperty("convertedFromCurrency")]
        public string ConvertedFromCurrency { get; set; }

        [JsonProperty("convertedFromValue")]
        public string ConvertedFromValue { get; set; }

        [JsonProperty("currency")]
        public string Currency { get; set; }

        [JsonProperty("exchangeRate")]
        public string ExchangeRate { get; set; }

        [JsonProperty("value")]
        public string Value { get; set; }
    }

    public class Transaction
    {
        /// <summary>
        /// Null when the JSON has no amount object, so check it before reading Amount.Value.
        /// </summary>
        [JsonProperty("amount")]
        public Amount Amount { get; set; }

        [JsonProperty("bookingEntry")]
        public string BookingEntry { get; set; }

        [JsonProperty("buyer")]
        public string Buyer { get; set; }

        [JsonProperty("ebayCollectedTaxAmount")]
        public Amount EbayCollectedTaxAmount { get; set; }

        [JsonProperty("feeJurisdiction")]
        public FeeJurisdiction FeeJurisdiction { get; set; }

        [JsonProperty("feeType")]
        public string FeeType { get; set; }

        [JsonProperty("orderId")]
        public string OrderId { get; set; }

        /// <summary>
        /// Null, not an empty list, when the JSON omits orderLineItems, because the property has no
        /// initializer.
        /// </summary>
        [JsonProperty("orderLineItems")]
        public List<OrderLineItem> OrderLineItems { get; set; }

        [JsonProperty("paymentsEntity")]
        public string PaymentsEntity { get; set; }

        [JsonProperty("payoutId")]
        public string PayoutId { get; set; }

        /// <summary>
        /// Null when the JSON omits references; check before iterating.
        /// </summary>
        [JsonProperty("references")]
        public List<Reference> References { get; set; }

        [JsonProperty("salesRecordReference")]
        public string SalesRecordReference { get; set; }

        [JsonProperty("totalFeeAmount")]
        public Amount TotalFeeAmount { get; set; }

        [JsonProperty("totalFeeBasisAmount")]
        public Amount TotalFeeBasisAmount { get; set; }

        /// <summary>
        /// Left as the raw date text; parsing its format and time zone is up to the caller.
        /// </summary>
        [JsonProperty("transactionDate")]
        public string TransactionDate { get; set; }

        [JsonProperty("transactionId")]
        public string TransactionId { get; set; }

        [JsonProperty("transactionMemo")]
        public string TransactionMemo { get; set; }

        [JsonProperty("transactionStatus")]
        public string TransactionStatus { get; set; }

        /// <summary>
        /// A plain string rather than the enum, so an unlisted type is kept as is instead of
        /// failing deserialization.
        /// </summary>
        [JsonProperty("transactionType")]
        public string TransactionType { get; set; }

        /// <summary>
        /// This and the next four sums have no JSON name; Newtonsoft may still match a same-named
        /// field, otherwise each stays 0.
        /// </summary>
        public decimal HighItemNotAsDescribedFeeSum { get; set; }

        public decimal BelowStandardServiceFeeSum { get; set; }

        public decimal InternationalFeeSum { get; set; }

        public decimal FixedFeeSum { get; set; }

        public decimal OtherFeesSum { get; set; }
    }

    /// <summary>
    /// Region a fee applies to, used both for the whole transaction and for each marketplace fee.
    /// </summary>
    public class FeeJurisdiction
    {
        [JsonProperty("regionName")]
        public string RegionName { get; set; }

        [JsonProperty("regionType")]
        public string RegionType { get; set; }
    }

    public class OrderLineItem
    {
        [JsonProperty("feeBasisAmount")]
        public Amount FeeBasisAmount { get; set; }

        [JsonProperty("lineItemId")]
        public string LineItemId { get; set; }

        /// <summary>
        /// Fee entries for this single line item, each with its own type and amount; null when
        /// absent.
        /// </summary>
        [JsonProperty("marketplaceFees")]
        public MarketplaceFee[] MarketplaceFees { get; set; }
    }

    public class MarketplaceFee
    {
        [JsonProperty("amount")]
        public Amount Amount { get; set; }

        [JsonProperty("feeJurisdiction")]
        public FeeJurisdiction FeeJurisdiction { get; set; }

        [JsonProperty("feeMemo")]
        public string FeeMemo { get; set; }

        [JsonProperty("feeType")]
        public string FeeType { get; set; }
    }

    /// <summary>
    /// Pairs an identifier with its kind, so the same ReferenceId text can name different object
    /// types.
    /// </summary>
    public class Reference
    {
        [JsonProperty("referenceId")]
        public string ReferenceId { get; set; }

        [JsonProperty("referenceType")]
        public string ReferenceType { get; set; }
    }
}
