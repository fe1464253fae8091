/*
 * Reply model of a document upload: the document's id, type and note, plus its stored files as
 * DcoFileInfo entries, read with snake_case names such as document_type.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    [JsonObject(NamingStrategyType = typeof(SnakeCaseNamingStrategy))]
    public class DcoDocument
    {

        #region Public Properties

        public string Id { get; set; }

        public List<DcoFileInfo> Files { get; set; }

        public string DocumentType { get; set; }

        public string Note { get; set; }

        #endregion

    }
}
