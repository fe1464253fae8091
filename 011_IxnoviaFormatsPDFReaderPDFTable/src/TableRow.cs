using System.Collections.Generic;

namespace Ixnovia.Formats.PDF.Reader.PDFTable
{
    /// <summary>
    /// One row of a table
    /// </summary>
    public class TableRow
    {
        #region properties
        /// <summary>
        /// The cells of the row in the order of the columns
        /// </summary>
        public List<TableCell> TableCells
        {
            get;
        } = new List<TableCell>();
        #endregion
    }
}
