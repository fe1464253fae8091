namespace Ixnovia.Formats.PDF.Reader
{
    /// <summary>
    /// One word of a PDF line
    /// </summary>
    public class PDFLineItem
    {
        #region constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="text">The text of the word</param>
        /// <param name="leftBound">Left edge of the word</param>
        /// <param name="rightBound">Right edge of the word</param>
        public PDFLineItem(string text, decimal leftBound, decimal rightBound)
        {
            this.Text = text;
            this.LeftBound = leftBound;
            this.RightBound = rightBound;
        }
        #endregion

        #region properties
        /// <summary>
        /// The text of the word
        /// </summary>
        public string Text
        {
            get;
        }

        /// <summary>
        /// Left edge of the word
        /// </summary>
        public decimal LeftBound
        {
            get;
        }

        /// <summary>
        /// Right edge of the word
        /// </summary>
        public decimal RightBound
        {
            get;
        }
        #endregion
    }
}
