using System.Collections.Generic;

namespace Ixnovia.Formats.PDF.Reader
{
    /// <summary>
    /// Object containing all pages of a PDF
    /// </summary>
    public class PDF
    {
        #region constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="pages">The pages of the PDF in their order</param>
        public PDF(List<PDFPage> pages)
        {
            this.Pages = pages ?? new List<PDFPage>();
        }
        #endregion

        #region properties
        /// <summary>
        /// The pages of the PDF
        /// </summary>
        public List<PDFPage> Pages
        {
            get;
        }
        #endregion
    }
}
