namespace Ixnovia.Formats.PDF.Reader.PDFTable
{
    /// <summary>
    /// Meta object containing Lower and Upperbound of a table in a page
    /// </summary>
    internal class TableTerminationInfo
    {
        #region constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="page">PdfPage containing all information about a page in a PDF</param>
        /// <param name="tableStartBound"></param>
        /// <param name="tableEndBound"></param>
        internal TableTerminationInfo(PDFPage page, decimal tableStartBound, decimal tableEndBound)
        {
            this.Page = page;
            this.TableStartBound = tableStartBound;
            this.TableEndBound = tableEndBound;
        }
        #endregion

        #region properties
        /// <summary>
        /// PDfPage containing all information about a page in a PDF
        /// </summary>
        internal PDFPage Page
        {
            get;
        }

        /// <summary>
        /// Upperbound of a table in a PdfPage
        /// </summary>
        internal decimal TableStartBound
        {
            get;
        }

        /// <summary>
        /// Lowerbound of a table in a PdfPage
        /// </summary>
        internal decimal TableEndBound
        {
            get;
        }

        #endregion
    }
}
