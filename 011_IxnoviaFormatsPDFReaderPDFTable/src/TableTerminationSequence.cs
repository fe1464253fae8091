using System;
using System.Collections.Generic;
using Ixnovia.Formats.PDF.Reader.Properties;

namespace Ixnovia.Formats.PDF.Reader.PDFTable
{
    /// <summary>
    /// Meta information about what sequences determine the termination of a table in a PDF page
    /// </summary>
    public class TableTerminationSequence
    {
        #region constructor

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="sequenceLines">List of TableSequence lines containing information about about how and what text to match against single lines of a pdf page</param>
        /// <param name="takeTerminationLine">Meta information about what bound to choose for page terminatioh. If useTerminationLine == true, the Upperbound of a lower table terminator or Lowerbound == upper terminator determines the final terminaion upper- or lowerbound of the Page</param>
        public TableTerminationSequence(List<TableSequenceLine> sequenceLines, bool takeTerminationLine)
        {
            bool canDo = false;
            if (sequenceLines != null && sequenceLines.Count > 0)
            {
                foreach (TableSequenceLine sequenceLine in sequenceLines)
                {
                    if (sequenceLine.SequenceLineWords.Count > 0)
                    {
                        canDo = true;
                        break;
                    }
                }
            }

            if (!canDo)
            {
                throw new ArgumentException(Resources.NoDetectionSequenceMessage + " " + Resources.ListEmptyMessage);
            }
            this.SequenceLines = sequenceLines;
            this.TakeTerminationLine = takeTerminationLine;
        }

        #endregion

        #region properties
        /// <summary>
        /// List of TableSequence lines containing information about about how and what text to match against single lines of a pdf page
        /// </summary>
        public List<TableSequenceLine> SequenceLines
        {
            get;
        }

        /// <summary>
        /// Meta information about what bound to choose for page terminatioh. If useTerminationLine == true, the Upperbound of a lower table terminator or Lowerbound == upper terminator determines the final terminaion upper- or lowerbound of the Page
        /// </summary>
        public bool TakeTerminationLine
        {
            get;
        }

        #endregion
    }
}
