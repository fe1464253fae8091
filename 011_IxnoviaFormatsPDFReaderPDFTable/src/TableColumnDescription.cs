namespace Ixnovia.Formats.PDF.Reader.PDFTable
{
    /// <summary>
    /// A column of a table description with the rule which line items belong to it
    /// </summary>
    public class TableColumnDescription : TableColumn
    {
        #region constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="leftBound">Left edge of the column</param>
        /// <param name="rightBound">Right edge of the column</param>
        /// <param name="columnValueRequirement">Which line items belong to the column</param>
        public TableColumnDescription(decimal leftBound, decimal rightBound, ColumnValueRequirements columnValueRequirement) : base(leftBound, rightBound)
        {
            this.ColumnValueRequirement = columnValueRequirement;
        }
        #endregion

        #region properties
        /// <summary>
        /// Which line items belong to the column
        /// </summary>
        public ColumnValueRequirements ColumnValueRequirement
        {
            get;
        }
        #endregion

        #region enumerations
        /// <summary>
        /// OverlapsColumn - the item lies between the column's bounds
        /// StartsInColumn - the item's left edge lies between the column's bounds
        /// </summary>
        public enum ColumnValueRequirements
        {
            OverlapsColumn,
            StartsInColumn
        }
        #endregion
    }
}
