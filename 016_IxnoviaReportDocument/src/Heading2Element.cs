namespace Ixnovia.Report.Document
{
    /// <summary>
    /// Heading 2 Markdown Style
    /// </summary>
    public class Heading2Element : DocumentElement
    {
        /// <summary>
        /// Get or set text content
        /// </summary>
        public string Value { get; set; }

        /// <summary>
        /// Initialize heading 2
        /// </summary>
        public Heading2Element(string value)
        {
            Value = value;
        }

        /// <summary>
        /// Heading 2 Markdown Style
        /// </summary>
        public override string ToString()
        {
            return _nl + Value + _nl + new string('-', Value.Length);
        }
    }
}
