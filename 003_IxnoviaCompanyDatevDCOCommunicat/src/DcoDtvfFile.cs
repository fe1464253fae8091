/*
 * Reply model of a CSV upload, describing the job it created.
 */
using System;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    [JsonObject(NamingStrategyType = typeof(SnakeCaseNamingStrategy))]
    public class DcoDtvfFile
    {

        #region Public Properties

        public string Id { get; set; }

        /// <summary>
        /// The explicit name "jobid" overrides snake_case, which would otherwise expect "job_id";
        /// DcoDtvfFileStatus uses the same key.
        /// </summary>
        [JsonProperty("jobid")]
        public string JobId { get; set; }

        public DateTime UploadDate { get; set; }

        public string Name { get; set; }

        public string Category { get; set; }

        public int RecordCount { get; set; }

        public int Size { get; set; }

        #endregion

    }
}
