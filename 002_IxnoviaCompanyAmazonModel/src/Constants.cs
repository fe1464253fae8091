/*
 * Collects shared constants for Amazon amount handling: accounting text placeholder tokens, amount
 * descriptions, transaction types, tax collection responsibility values, a minute count and two
 * regular expression patterns.
 */
namespace Ixnovia.Company.Amazon.Model
{
    public class Constants
    {
        public const string AmazonPlaceHolderAccTextAmtDescr = "#AmtDescr#";
        public const string AmazonPlaceHolderAccTextTrType = "#TrType#";

        public const string AmazonAmountDescrPrincipal = "Principal";
        public const string AmazonAmountDescrTax = "Tax";

        public const string AmazonAmountDescrMarketplaceFacilitatorVATOther = "MarketplaceFacilitatorVAT-Other";
        public const string AmazonAmountDescrMarketplaceFacilitatorVATPrincipal = "MarketplaceFacilitatorVAT-Principal";
        public const string AmazonAmountDescrMarketplaceFacilitatorVATShipping = "MarketplaceFacilitatorVAT-Shipping";
        public const string AmazonAmountDescrMarketplaceFacilitatorTaxOther = "MarketplaceFacilitatorTax-Other";
        public const string AmazonAmountDescrMarketplaceFacilitatorTaxPrincipal = "MarketplaceFacilitatorTax-Principal";
        public const string AmazonAmountDescrMarketplaceFacilitatorTaxShipping = "MarketplaceFacilitatorTax-Shipping";

        public const string AmazonTransactionTypeOrder = "Order";
        public const string AmazonTransactionTypeRefund = "Refund";
        public const string AmazonTransactionTypeSale = "Sale";

        public const string AmazonTaxCollRespSeller = "SELLER";
        public const string AmazonTaxCollRespMarketplace = "MARKETPLACE";

        public const int AmazonPostedDateCorridorMinutes = 3;

        /// <summary>
        /// The strong pattern needs P, two digits, two hyphen-joined seven-digit groups and a final
        /// letter plus six digits, inside word boundaries. The mild pattern drops that last group.
        /// Since a hyphen ends a word, it also matches the front part of a strong ID.
        /// </summary>
        public const string AmazonPayAuthorizeIDRegexPatternStrong = @"\b(P\d{2}-\d{7}-\d{7}-[A-Z]\d{6})\b";
        public const string AmazonPayAuthorizeIDRegexPatternMild = @"\b(P\d{2}-\d{7}-\d{7})\b";
    }
}
