/*
 * One entry of the seller report list; RestSharp fills each property from the JSON field named in
 * its attribute.
 */
using RestSharp.Deserializers;
using System.Collections.Generic;

namespace Ixnovia.Company.Real.Communicator
{
    /// <summary>
    /// Report
    /// </summary>
    public class Report
    {
        [DeserializeAs(Name = "id_report")]
        public int IdReport { get; set; }

        [DeserializeAs(Name = "status")]
        public string Status { get; set; } = "";

        [DeserializeAs(Name = "date_requested")]
        public string DateRequested { get; set; } = "";

        [DeserializeAs(Name = "url")]
        public string URL { get; set; } = "";

        /// <summary>
        /// Booking report lookup reads the first entry's Value for the date range, so it needs at
        /// least one entry.
        /// </summary>
        [DeserializeAs(Name = "params")]
        public List<ReportParameter> Params { get; set; }
    }
}
