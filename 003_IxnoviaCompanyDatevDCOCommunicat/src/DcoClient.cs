/*
 * Model for one entry of the clients list; snake_case naming maps JSON fields such as
 * client_number and consultant_number onto these properties.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    [JsonObject(NamingStrategyType = typeof(SnakeCaseNamingStrategy))]
    public class DcoClient
    {

        #region Public Properties

        public int ClientNumber { get; set; }

        public int ConsultantNumber { get; set; }

        public string Id { get; set; }

        public string Name { get; set; }

        #endregion

    }
}
