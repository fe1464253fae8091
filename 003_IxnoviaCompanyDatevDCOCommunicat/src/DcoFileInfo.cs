/*
 * One stored file inside a DcoDocument reply; upload_date and media_type map to UploadDate and
 * MediaType, and Size is read as an int.
 */
using System;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    [JsonObject(NamingStrategyType = typeof(SnakeCaseNamingStrategy))]
    public class DcoFileInfo
    {

        #region Public Properties

        public string Id { get; set; }

        public string Name { get; set; }

        public int Size { get; set; }

        public DateTime UploadDate { get; set; }

        public string MediaType { get; set; }

        #endregion

    }
}
