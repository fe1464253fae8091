/*
 * Serialized as the JSON "metadata" part of a document upload, with snake_case names such as
 * document_type.
 */
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    [JsonObject(NamingStrategyType = typeof(SnakeCaseNamingStrategy))]
    public class DcoDocumentMetadata
    {

        #region Public Properties

        public string DocumentType { get; set; }

        public string Note { get; set; }

        /// <summary>
        /// The 30-character limits are attributes only. Nothing shown checks them before upload,
        /// and Newtonsoft serialization ignores them.
        /// </summary>
        [MaxLength(30)]
        public string Category { get; set; }

        [MaxLength(30)]
        public string Folder { get; set; }

        [MaxLength(30)]
        public string Register { get; set; }

        #endregion

    }
}
