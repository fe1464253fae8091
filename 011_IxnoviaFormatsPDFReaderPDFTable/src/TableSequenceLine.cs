using System;
using System.Collections.Generic;
using Ixnovia.Formats.PDF.Reader.Properties;
namespace Ixnovia.Formats.PDF.Reader.PDFTable
{
    /// <summary>
    /// Object containing list of meta infromation for sequences
    /// </summary>
    public class TableSequenceLine
    {

        #region constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="sequenceLineWords">The words to find in order to match the one and only meta sequence line in a meta sequence where all lines must match in order</param>
        /// <param name="sequenceSearchMode">How the sequence must match</param>
        public TableSequenceLine(List<string> sequenceLineWords, TableTerminationSequenceSearchMode sequenceSearchMode)
        {
            bool canDo = false;
            if (sequenceLineWords != null && sequenceLineWords.Count > 0)
            {
                canDo = true;
            }

            if (!canDo)
            {
                throw new ArgumentException(Resources.NoDetectionSequenceMessage + " " + Resources.ListEmptyMessage);
            }

            this.SequenceLineWords = sequenceLineWords;
            this.SequenceSearchMode = sequenceSearchMode;
        }
        #endregion

        #region properties
        /// <summary>
        /// The words to find in order to match the one and only meta sequence line in a meta sequence where all lines must match in order
        /// </summary>
        public List<string> SequenceLineWords
        {
            get;
        }

        /// <summary>
        /// Defines if a line must consist of exactly the words or may contain other words as well to match
        /// </summary>
        public TableTerminationSequenceSearchMode SequenceSearchMode
        {
            get;
        }

        #endregion

        #region enumerations

        /// <summary>
        /// Enumeration containing information about how matching must be performed
        /// Complete - The complete sequence line must match
        /// Part - All words of the sequence line must be found in order, other words may occur in between
        /// </summary>
        public enum TableTerminationSequenceSearchMode
        {
            Complete,
            Part
        }
        #endregion
    }
}
