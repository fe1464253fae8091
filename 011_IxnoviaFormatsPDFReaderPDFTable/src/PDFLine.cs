using System.Collections.Generic;
using System.Linq;

namespace Ixnovia.Formats.PDF.Reader
{
    /// <summary>
    /// One line of a PDF page with its items from left to right
    /// </summary>
    public class PDFLine
    {
        #region constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="upperBound">Top of the line</param>
        /// <param name="lowerBound">Bottom of the line</param>
        /// <param name="items">The words of the line</param>
        public PDFLine(decimal upperBound, decimal lowerBound, List<PDFLineItem> items)
        {
            this.UpperBound = upperBound;
            this.LowerBound = lowerBound;
            this.Items = (items ?? new List<PDFLineItem>()).OrderBy(currentItem => currentItem.LeftBound).ToList();
        }
        #endregion

        #region properties
        /// <summary>
        /// Position of the line in PDFPage.Lines
        /// </summary>
        public int Index
        {
            get;
            internal set;
        }

        /// <summary>
        /// Top of the line
        /// </summary>
        public decimal UpperBound
        {
            get;
        }

        /// <summary>
        /// Bottom of the line
        /// </summary>
        public decimal LowerBound
        {
            get;
        }

        /// <summary>
        /// The words of the line from left to right
        /// </summary>
        public List<PDFLineItem> Items
        {
            get;
        }
        #endregion
    }
}
