using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    /// <summary>
    /// Status of a DCO DTVF file upload
    /// </summary>
    [JsonObject(NamingStrategyType = typeof(SnakeCaseNamingStrategy))]
    public class DcoDtvfFileStatus
    {

        #region Public Properties

        [JsonProperty("jobid")]
        public string JobId { get; set; }

        public int Status { get; set; }

        #endregion


    }
}
