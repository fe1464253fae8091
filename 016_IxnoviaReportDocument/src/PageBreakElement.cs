namespace Ixnovia.Report.Document
{
    /// <summary>
    /// Page Break Element
    /// </summary>
    public class PageBreakElement : DocumentElement
    {
        /// <summary>
        /// Returns empty string
        /// </summary>
        public override string ToString()
        {
            return "";
        }
    }
}
