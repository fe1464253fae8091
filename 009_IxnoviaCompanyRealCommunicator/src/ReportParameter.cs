/*
 * A name/value pair from a report's params list; the booking report lookup searches Value for both
 * date timestamps.
 */
using RestSharp.Deserializers;

namespace Ixnovia.Company.Real.Communicator
{
    /// <summary>
    /// Parameter for the Report
    /// </summary>
    public class ReportParameter
    {
        [DeserializeAs(Name = "name")]
        public string Name { get; set; } = "";
        
        [DeserializeAs(Name = "value")]
        public string Value { get; set; } = "";
    }
}
