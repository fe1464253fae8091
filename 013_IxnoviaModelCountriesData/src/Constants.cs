/*
 * Gathers country, EU, VAT-prefix and postcode-prefix codes as compile-time string constants.
 */
namespace Ixnovia.Model.Countries.Data {
    public class Constants {
        public const string EUISOCode                     = "EU";
        public const string GermanyISO2Code               = "DE";
        public const string UnitedKingdomISO2Code         = "GB";
        public const string NorthernIrelandISO2Code       = "XI";
        public const string BelfastZIPCodePrefix          = "BT";
        public const string GreekISO2Code                 = "GR";
        /// <summary>
        /// Greek VAT numbers carry the prefix EL, not the ISO code GR, so each has its own
        /// constant.
        /// </summary>
        public const string GreekVATIdPrefix              = "EL";
        public const string ROISO2Code                    = "RO";
    }
}
