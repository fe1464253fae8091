using System.Collections.Generic;
using System.Linq;

namespace Ixnovia.Formats.PDF.Reader
{
    /// <summary>
    /// Object containing all lines of a PDF page (coordinates grow downward)
    /// </summary>
    public class PDFPage
    {
        #region constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="lines">The lines of the page; they are ordered from top to bottom and numbered by their position</param>
        public PDFPage(IEnumerable<PDFLine> lines)
        {
            this.Lines = (lines ?? Enumerable.Empty<PDFLine>()).OrderBy(currentLine => currentLine.UpperBound).ToList();
            for (int idx = 0; idx < this.Lines.Count; idx++)
            {
                this.Lines[idx].Index = idx;
            }
        }
        #endregion

        #region properties
        /// <summary>
        /// The lines of the page from top to bottom
        /// </summary>
        public List<PDFLine> Lines
        {
            get;
        }

        /// <summary>
        /// True if any line of the page holds text
        /// </summary>
        public bool HasText
        {
            get { return this.Lines.Any(currentLine => currentLine.Items.Any(currentItem => !string.IsNullOrWhiteSpace(currentItem.Text))); }
        }
        #endregion

        #region methods
        /// <summary>
        /// Upper bound of the topmost line of the page
        /// </summary>
        public decimal UpperBound()
        {
            return this.Lines.Count > 0 ? this.Lines.Min(currentLine => currentLine.UpperBound) : 0;
        }

        /// <summary>
        /// Lower bound of the bottommost line of the page
        /// </summary>
        public decimal LowerBound()
        {
            return this.Lines.Count > 0 ? this.Lines.Max(currentLine => currentLine.LowerBound) : 0;
        }
        #endregion
    }
}
