/*
 * Error body parsed by Guard.AgainstApiError. When the body is not valid JSON, only
 * ErrorDescription is filled, holding the raw text.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    [JsonObject(NamingStrategyType = typeof(SnakeCaseNamingStrategy))]
    public class DcoErrorMessage
    {

        #region Public Properties

        public string Error { get; set; }

        public string RequestId { get; set; }

        public string ErrorDescription { get; set; }

        public string ErrorUri { get; set; }

        #endregion

    }
}
