using System.Collections.Generic;

namespace Ixnovia.Formats.PDF.Reader.PDFTable
{
    /// <summary>
    /// One cell of a table: the line items of a row lying in a column
    /// </summary>
    public class TableCell
    {
        #region constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="row">The row of the cell</param>
        /// <param name="column">The column of the cell</param>
        /// <param name="items">The line items in the cell from left to right</param>
        public TableCell(TableRow row, TableColumn column, List<PDFLineItem> items)
        {
            this.Row = row;
            this.Column = column;
            this.Items = items;
        }
        #endregion

        #region properties
        /// <summary>
        /// The row of the cell
        /// </summary>
        public TableRow Row
        {
            get;
        }

        /// <summary>
        /// The column of the cell
        /// </summary>
        public TableColumn Column
        {
            get;
        }

        /// <summary>
        /// The line items in the cell from left to right
        /// </summary>
        public List<PDFLineItem> Items
        {
            get;
        }
        #endregion
    }
}
