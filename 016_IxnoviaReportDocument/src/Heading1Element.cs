namespace Ixnovia.Report.Document
{
    /// <summary>
    /// Represent Header in Markdown Style with '=' below
    /// </summary>
    public class Heading1Element : DocumentElement
    {
        /// <summary>
        /// Get or set Content
        /// </summary>
        public string Value { get; set; }

        /// <summary>
        /// Initialize Header
        /// </summary>
        public Heading1Element(string value)
        {
            Value = value;
        }

        /// <summary>
        /// String is underlined with the same length
        /// </summary>
        public override string ToString()
        {
            return _nl + Value + _nl + new string('=', Value.Length );
        }
    }
}
