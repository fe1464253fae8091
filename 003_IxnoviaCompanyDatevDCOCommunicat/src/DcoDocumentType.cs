/*
 * Entry of a client's document-type list; snake_case maps debit_credit_identifier onto
 * DebitCreditIdentifier.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    [JsonObject(NamingStrategyType = typeof(SnakeCaseNamingStrategy))]
    public class DcoDocumentType
    {

        #region Public Properties

        public string Name { get; set; }

        public string Category { get; set; }

        public string DebitCreditIdentifier { get; set; }

        #endregion

    }
}
