namespace Ixnovia.Report.Document
{
    /// <summary>
    /// One line in a table
    /// </summary>
    public class TableRowElement : DocumentElement
    {
        /// <summary>
        /// Get or set values - values must be the same size as table header
        /// </summary>
        public string[] Values { get; set; }

        /// <summary>
        /// initializes table row
        /// </summary>
        public TableRowElement(string[] values)
        {
            Values = values;
        }

        /// <summary>
        /// return row
        /// </summary>
        public override string ToString()
        {
            return string.Join("|", Values);
        }
    }
}
