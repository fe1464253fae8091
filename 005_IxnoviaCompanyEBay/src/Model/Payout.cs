/*
 * Maps a payout record from JSON onto objects through Newtonsoft.Json; each JsonProperty attribute
 * names the camel-case key that a property reads and writes. Payout nests a PayoutInstrument and
 * several Amount values. Dates and the transaction count are typed as strings, so this class does
 * no date or number validation.
 */
using Newtonsoft.Json;

namespace Ixnovia.Company.EBay.Model
{
    public class Payout
    {
        [JsonProperty("amount")]
        public Amount Amount { get; set; }

        [JsonProperty("bankReference")]
        public string BankReference { get; set; }

        [JsonProperty("lastAttemptedPayoutDate")]
        public string LastAttemptedPayoutDate { get; set; }

        [JsonProperty("payoutDate")]
        public string PayoutDate { get; set; }

        [JsonProperty("payoutId")]
        public string PayoutId { get; set; }

        [JsonProperty("payoutInstrument")]
        public PayoutInstrument PayoutInstrument { get; set; }

        [JsonProperty("payoutMemo")]
        public string PayoutMemo { get; set; }

        [JsonProperty("payoutStatus")]
        public string PayoutStatus { get; set; }

        [JsonProperty("payoutStatusDescription")]
        public string PayoutStatusDescription { get; set; }

        /// <summary>
        /// Has no JsonProperty, so Newtonsoft matches it by property name. Reading ignores case, so
        /// totalAmount still binds, but writing emits the key TotalAmount.
        /// </summary>
        public Amount TotalAmount { get; set; }

        [JsonProperty("totalFee")]
        public Amount TotalFee { get; set; }

        [JsonProperty("transactionCount")]
        public string TransactionCount { get; set; }
    }

    public class PayoutInstrument
    {
        [JsonProperty("accountLastFourDigits")]
        public string AccountLastFourDigits { get; set; }

        [JsonProperty("instrumentType")]
        public string InstrumentType { get; set; }

        [JsonProperty("nickname")]
        public string Nickname { get; set; }
    }
}
