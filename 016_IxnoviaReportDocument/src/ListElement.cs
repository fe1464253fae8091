namespace Ixnovia.Report.Document
{
    /// <summary>
    /// Single list item (lists are made up of single items)
    /// </summary>
    public class ListElement : DocumentElement
    {
        /// <summary>
        /// Get or set Value
        /// </summary>
        public string Value { get; set; }

        /// <summary>
        /// initialization
        /// </summary>
        public ListElement(string value)
        {
            Value = value;
        }

        /// <summary>
        /// Markdown Style ListItem
        /// </summary>
        public override string ToString()
        {
            return "* " + Value;
        }
    }
}
