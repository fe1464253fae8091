namespace Ixnovia.Report.Document
{
    /// <summary>
    /// Markdown Style Heading 3
    /// </summary>
    public class Heading3Element : DocumentElement
    {
        /// <summary>
        /// Get or set text content
        /// </summary>
        public string Value { get; set; }

        /// <summary>
        /// Initialization
        /// </summary>
        public Heading3Element(string value)
        {
            Value = value;
        }

        /// <summary>
        /// Return Heading 3 Markdown Style
        /// </summary>
        public override string ToString()
        {
            return _nl + "### " + Value + _nl;
        }
    }
}
