/*
 * One entry of an upload job's protocol as returned by the protocol-entries request: its time,
 * text, type and context, and a file name.
 */
using System;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    [JsonObject(NamingStrategyType = typeof(SnakeCaseNamingStrategy))]
    public class DcoProtocolEntry
    {

        #region Public Properties

        public DateTime Time { get; set; }

        public string Text { get; set; }

        public string Type { get; set; }

        public string Context { get; set; }

        public string Filename { get; set; }

        #endregion


    }
}
