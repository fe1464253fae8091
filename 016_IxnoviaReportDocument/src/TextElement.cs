namespace Ixnovia.Report.Document
{
    /// <summary>
    /// Plaintext
    /// </summary>
    public class TextElement : DocumentElement
    {
        /// <summary>
        /// Get or set Value
        /// </summary>
        public string Value { get; set; }

        /// <summary>
        /// initializes text value
        /// </summary>
        public TextElement(string value)
        {
            Value = value;
        }

        /// <summary>
        /// returns plain text value
        /// </summary>
        public override string ToString()
        {
            return Value;
        }
    }
}
