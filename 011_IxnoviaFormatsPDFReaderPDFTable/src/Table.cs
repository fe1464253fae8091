using System.Collections.Generic;

namespace Ixnovia.Formats.PDF.Reader.PDFTable
{
    /// <summary>
    /// Table extracted from a PDF in the scope of a TableDescription
    /// </summary>
    public class Table
    {
        #region constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="tableDescription">The description the table was extracted by</param>
        public Table(TableDescription tableDescription)
        {
            this.TableDescription = tableDescription;
        }
        #endregion

        #region properties
        /// <summary>
        /// The description the table was extracted by
        /// </summary>
        public TableDescription TableDescription
        {
            get;
        }

        /// <summary>
        /// The rows of the table from top to bottom
        /// </summary>
        public List<TableRow> Rows
        {
            get;
        } = new List<TableRow>();
        #endregion
    }
}
