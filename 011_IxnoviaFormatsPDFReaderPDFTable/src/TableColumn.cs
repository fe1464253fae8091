namespace Ixnovia.Formats.PDF.Reader.PDFTable
{
    /// <summary>
    /// A column of a table given by its horizontal bounds
    /// </summary>
    public class TableColumn
    {
        #region constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="leftBound">Left edge of the column</param>
        /// <param name="rightBound">Right edge of the column</param>
        public TableColumn(decimal leftBound, decimal rightBound)
        {
            this.LeftBound = leftBound;
            this.RightBound = rightBound;
        }
        #endregion

        #region properties
        /// <summary>
        /// Left edge of the column
        /// </summary>
        public decimal LeftBound
        {
            get;
        }

        /// <summary>
        /// Right edge of the column
        /// </summary>
        public decimal RightBound
        {
            get;
        }
        #endregion
    }
}
