using System.Collections.Generic;

namespace Ixnovia.Formats.PDF.Reader.PDFTable
{
    /// <summary>
    /// Describes a table: its columns and the sequences terminating it on a page
    /// </summary>
    public class TableDescription
    {
        #region constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="headerTerminationSequences">Sequences marking the upper bound of the table, the first found counts</param>
        /// <param name="footerTerminationSequences">Sequences marking the lower bound of the table, the first found counts</param>
        /// <param name="pageUpperBoundAsTableStartAllowed">If true a page without header sequence starts the table at its upper bound</param>
        /// <param name="pageLowerBoundAsTableEndAllowed">If true a page without footer sequence ends the table at its lower bound</param>
        /// <param name="columnDescriptions">The columns of the table from left to right</param>
        public TableDescription(List<TableTerminationSequence> headerTerminationSequences, List<TableTerminationSequence> footerTerminationSequences, bool pageUpperBoundAsTableStartAllowed, bool pageLowerBoundAsTableEndAllowed, List<TableColumnDescription> columnDescriptions)
        {
            this.HeaderTerminationSequences = headerTerminationSequences;
            this.FooterTerminationSequences = footerTerminationSequences;
            this.PageUpperBoundAsTableStartAllowed = pageUpperBoundAsTableStartAllowed;
            this.PageLowerBoundAsTableEndAllowed = pageLowerBoundAsTableEndAllowed;
            this.ColumnDescriptions = columnDescriptions;
        }
        #endregion

        #region properties
        /// <summary>
        /// Sequences marking the upper bound of the table
        /// </summary>
        public List<TableTerminationSequence> HeaderTerminationSequences
        {
            get;
        }

        /// <summary>
        /// Sequences marking the lower bound of the table
        /// </summary>
        public List<TableTerminationSequence> FooterTerminationSequences
        {
            get;
        }

        /// <summary>
        /// If true a page without header sequence starts the table at its upper bound
        /// </summary>
        public bool PageUpperBoundAsTableStartAllowed
        {
            get;
        }

        /// <summary>
        /// If true a page without footer sequence ends the table at its lower bound
        /// </summary>
        public bool PageLowerBoundAsTableEndAllowed
        {
            get;
        }

        /// <summary>
        /// The columns of the table from left to right
        /// </summary>
        public List<TableColumnDescription> ColumnDescriptions
        {
            get;
        }
        #endregion
    }
}
