/*
 * Shared string constants for the PayPal model.
 */
namespace Ixnovia.Company.PayPal.Model
{
    /// <summary>
    ///  Contains constants
    /// </summary>
    public class Constants
    {
        /// <summary>
        /// Matches a standalone 17-character token of digits and uppercase letters.
        /// </summary>
        public const string PayPalTransactionIdRegExPattern = @"\b[0-9A-Z]{17}\b";

        public const string PayPalSaldoAuswirkMemo = "Memo";
    }
}
