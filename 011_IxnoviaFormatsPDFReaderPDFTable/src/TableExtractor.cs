using System;
using System.Collections.Generic;
using System.Linq;
using Ixnovia.Formats.PDF.Reader.Properties;

namespace Ixnovia.Formats.PDF.Reader.PDFTable
{
    /// <summary>
    /// Constructs TableRow and TableColumn object lists in the scope of a TableDescription object
    /// </summary>
    public class TableExtractor
    {
        #region constructors

        internal TableExtractor() { }

        #endregion

        #region methods

        /// <summary>
        /// Constructs a list of tableRow objects defined by a table description
        /// </summary>
        /// <param name="pDF">An object containing all lines of a PDF</param>
        /// <param name="tableDescription">A TableDescription object containing columns abd termination description</param>
        /// <param name="pageIndexFrom">Page from what to check for tables</param>
        /// <param name="pageIndexTo">Page upto what to check for tables</param>
        /// <returns>Returns all tableRows of all tables extracted from  a PDF in the scope of a table Description</returns>
        internal Table GetTable(PDF pDF, TableDescription tableDescription, int pageIndexFrom, int pageIndexTo)
        {
            Table table = null;
            List<TableRow> allRows = new List<TableRow>();
            List<TableTerminationInfo> terminationList = GetTableTerminations(pDF, tableDescription, pageIndexFrom, pageIndexTo);

            if (terminationList != null && terminationList.Count > 0)
            {
                foreach (TableTerminationInfo current in terminationList)
                {
                    List<TableRow> rows = GetPageTableRows(current, tableDescription.ColumnDescriptions);
                    if (rows != null && rows.Count > 0)
                    {
                        allRows.AddRange(rows);
                    }
                }
                if (allRows.Count > 0)
                {
                    table = new Table(tableDescription);
                    table.Rows.AddRange(allRows);
                }
            }

            return table;
        }

        /// <summary>
        /// Calculates all table termination information (page, upper bound and lower bond defining a tables range in a page) for a list of pages
        /// </summary>
        /// <param name="pDF">an object containing all lines of a PDF</param>
        /// <param name="tableDescription">Object containin table start and end sequences</param>
        /// <param name="pageIndexFrom">Page from what to check for tables</param>
        /// <param name="pageIndexTo">Page upto what to check for tables</param>
        /// <returns>For PDF objects every Page object containing the defun=ing lines of a PDF page</returns>
        private List<TableTerminationInfo> GetTableTerminations(PDF pDF, TableDescription tableDescription, int pageIndexFrom, int pageIndexTo)
        {
            /*
            * Per page we need the upper and lower bound of a table
            * The upper and lower bond is defined by the presence of a sequence of words 
            * coinciding with line elements
            * Per page the upper and lower most complete sequence is taken 
            * */
            List<TableTerminationInfo> tableTerminationList = null;

            List<PDFPage> pages = new List<PDFPage>();
            if (pageIndexFrom > -1 && pageIndexTo > -1)
            {
                for (int idx = pageIndexFrom; idx <= pageIndexTo; idx++)
                {
                    pages.Add(pDF.Pages[idx]);
                }
            }
            else
            {
                pages = pDF.Pages;
            }

            if (pDF != null && pDF.Pages.Count > 0)
            {
                List<TableTerminationInfo> terminationInfoList = new List<TableTerminationInfo>();
                foreach (PDFPage currentPage in pages)
                {
                    TableTerminationInfo terminationInfo = GetTableTerminations(currentPage, tableDescription);
                    if (terminationInfo != null && terminationInfo.Page != null)
                    {
                        terminationInfoList.Add(terminationInfo);
                    }
                }
                if (terminationInfoList.Count > 0)
                {
                    tableTerminationList = terminationInfoList;
                }
            }

            return tableTerminationList;
        }

        /// <summary>
        /// Calculates TableTerminationInfo object containing termination bounds of a table (defined by line objects)
        /// </summary>
        /// <param name="page">A object containing all lines belonging to a page</param>
        /// <param name="tableDescription">Object containin table start and end sequences</param>
        /// <returns>TableTerminationInfo object containing termination bounds of the table</returns>
        private TableTerminationInfo GetTableTerminations(PDFPage page, TableDescription tableDescription)
        {
            TableTerminationInfo terminationInfo = null;
            bool canDo = true;
            if (!page.HasText)
            {
                canDo = false;
            }

            if (canDo && tableDescription == null)
            {
                canDo = false;
            }

            decimal tableStartBound = page.UpperBound();
            PDFLine startSequenceLine = null;
            TableTerminationSequence startTerminationSequence = null;
            decimal tableEndBound = page.LowerBound();
            PDFLine endSequenceLine = null;
            TableTerminationSequence endTerminationSequence = null;

            #region determining lineElement containing header bound

            if (canDo && tableDescription.HeaderTerminationSequences != null && tableDescription.HeaderTerminationSequences.Count > 0)
            {
                canDo = false;

                foreach (TableTerminationSequence currentHeaderSequence in tableDescription.HeaderTerminationSequences)
                {
                    startSequenceLine = GetStartSequenceLine(page, null, 0, currentHeaderSequence);
                    startTerminationSequence = currentHeaderSequence;
                    if (startSequenceLine != null)
                    {
                        canDo = true;
                        break;// first header termination sequence suffices to determine the upper bound
                    }
                }
                if (tableDescription.PageUpperBoundAsTableStartAllowed)
                {
                    canDo = true;
                }
            }

            #endregion

            #region determining lineElement containing footer bound

            if (canDo && tableDescription.FooterTerminationSequences != null && tableDescription.FooterTerminationSequences.Count > 0)
            {
                canDo = false;

                foreach (TableTerminationSequence currentFooterSequence in tableDescription.FooterTerminationSequences)
                {
                    endSequenceLine = GetEndSequenceLine(page, null, 0, currentFooterSequence);
                    endTerminationSequence = currentFooterSequence;
                    if (endSequenceLine != null)
                    {
                        canDo = true;
                        break;// first footer termination sequence suffices to determine the lower bound
                    }
                }
                if (tableDescription.PageLowerBoundAsTableEndAllowed)
                {
                    canDo = true;
                }
            }

            #endregion

            #region determining final table bounds
            if (canDo)
            {
                if (startSequenceLine != null)
                {
                    if (startTerminationSequence.TakeTerminationLine)
                    {
                        tableStartBound = startSequenceLine.UpperBound;
                    }
                    else
                    {
                        tableStartBound = startSequenceLine.LowerBound;
                    }
                }

                if (endSequenceLine != null)
                {
                    if (endTerminationSequence.TakeTerminationLine)
                    {
                        tableEndBound = endSequenceLine.LowerBound;
                    }
                    else
                    {
                        tableEndBound = endSequenceLine.UpperBound;
                    }
                }
                terminationInfo = new TableTerminationInfo(page, tableStartBound, tableEndBound);
            }
            #endregion

            return terminationInfo;
        }

        /// <summary>
        /// Finds the top most line containing all the words in sequenceWords all in correct order.
        /// </summary>
        /// <param name="page">a object containing all line object of a page</param>
        /// <param name="pDFLineStart">The lineElement in the page.Lines list from where the search starts, if null searching starts at the first element</param>
        /// <param name="sequenceLine">The postion of the tableSequenceLine in the list to match the page against. Typically 0 when called  manualy</param>
        /// <param name="terminationSequence">The sequenceLine to match the page against</param>
        /// <returns>null when no such pDFLine contains the sequence.  The pDFLine yjat contains theb sequence</returns>
        private PDFLine GetStartSequenceLine(PDFPage page, PDFLine pDFLineStart, int sequenceLine, TableTerminationSequence terminationSequence)
        {
            PDFLine found = null;

            int seqLinePosition = terminationSequence.SequenceLines.Count - 1;

            int idxPageStart = 0;

            if (pDFLineStart != null)
            {
                idxPageStart = pDFLineStart.Index;
            }

            for (int idxPage = idxPageStart; idxPage <= page.Lines.Count - 1; idxPage++)
            {
                PDFLine currentLine = page.Lines[idxPage];

                /*
                 * If a sequenceLine is one part of a sequence in a list containing more sequences
                 * The complete set of sequencelines must match in order of the list.
                 */
                if (IsSequenceMatching(currentLine, terminationSequence.SequenceLines[sequenceLine].SequenceLineWords, terminationSequence.SequenceLines[sequenceLine].SequenceSearchMode))
                {
                    if (sequenceLine < seqLinePosition)
                    {
                        if (currentLine.Index + 1 > page.Lines.Count - 1)
                        {
                            continue;
                        }
                        sequenceLine++;
                        // Recursion to find the remaining sequence lines in correct order
                        found = GetStartSequenceLine(page, page.Lines[currentLine.Index + 1], sequenceLine, terminationSequence);
                        break;
                    }
                    else
                    {
                        //Last sequence lineElement of the list found
                        found = currentLine;
                        break;
                    }
                }
            }

            return found;
        }

        /// <summary>
        /// Finds the bottom most line containing all the words in sequenceWords all in correct order.
        /// </summary>
        /// <param name="page">a object containing all line object of a page</param>
        /// <param name="pDFLineStart">The lineElement in the page.Lines list from where the search starts, if null searching starts at the last element</param>
        /// <param name="sequenceLine">The postion of the tableSequenceLine in the list to match the page against. Typically 0 when called  manualy</param>
        /// <param name="terminationSequence">The sequenceLine to match the page against</param>
        /// <returns>null when no such pDFLine contains the sequence.  The pDFLine yjat contains theb sequence</returns>
        private PDFLine GetEndSequenceLine(PDFPage page, PDFLine pDFLineStart, int sequenceLine, TableTerminationSequence terminationSequence)
        {
            PDFLine found = null;

            int seqLinePosition = terminationSequence.SequenceLines.Count - 1;

            int idxPageStart = page.Lines.Count - 1;

            if (pDFLineStart != null)
            {
                idxPageStart = pDFLineStart.Index;
            }

            for (int idxPage = idxPageStart; idxPage >= 0; idxPage--)
            {
                PDFLine currentLine = page.Lines[idxPage];

                /*
                 * If a sequenceLine is one part of a sequence in a list containing more sequences
                 * The complete set of sequencelines must match in order of the list.
                 */
                if (IsSequenceMatching(currentLine, terminationSequence.SequenceLines[sequenceLine].SequenceLineWords, terminationSequence.SequenceLines[sequenceLine].SequenceSearchMode))
                {
                    if (sequenceLine < seqLinePosition)
                    {
                        if (currentLine.Index - 1 < 0)
                        {
                            continue;
                        }
                        sequenceLine++;
                        // Recursion to find the remaining sequence lines in correct order
                        found = GetEndSequenceLine(page, page.Lines[currentLine.Index - 1], sequenceLine, terminationSequence);
                        break;
                    }
                    else
                    {
                        //Last sequence lineElement of the list found
                        found = currentLine;
                        break;
                    }
                }
            }

            return found;
        }

        /// <summary>
        /// Checks if all words in sequenceWords are found in the items of pDFLine in the same order (case and surrounding whitespace are ignored).
        /// </summary>
        /// <param name="pDFLine">The lineElement to test</param>
        /// <param name="sequenceWords">The words to be tested against</param>
        /// <param name="searchMode">
        /// If Complete all words must be found in the exact order of the List and the line must contain no other items.
        /// If Part all words of the List must be found in the exact order, other items may occur in between.
        /// </param>
        /// <returns>True if match according  to search mode</returns>
        private bool IsSequenceMatching(PDFLine pDFLine, List<String> sequenceWords, TableSequenceLine.TableTerminationSequenceSearchMode searchMode)
        {
            bool matching = false;

            bool canDo = true;

            if (pDFLine.Items == null || pDFLine.Items.Count == 0)
            {
                canDo = false;
            }

            if (sequenceWords == null || sequenceWords.Count == 0)
            {
                canDo = false;
            }

            if (canDo)
            {
                if (searchMode == TableSequenceLine.TableTerminationSequenceSearchMode.Complete)
                {
                    if (sequenceWords.Count != pDFLine.Items.Count)
                    {
                        canDo = false;
                    }
                }

            }
            if (canDo)
            {

                int lastMatchedIndex = -1;
                int firstLookedIndex = 0;
                for (int idx = 0; idx <= sequenceWords.Count - 1; idx++)
                {
                    int foundIndex = -1;
                    for (int idxPointer = firstLookedIndex; idxPointer <= pDFLine.Items.Count - 1; idxPointer++)
                    {
                        if (sequenceWords[idx].Trim().ToUpper() == pDFLine.Items[idxPointer].Text.Trim().ToUpper())
                        {
                            foundIndex = idxPointer;
                            break;
                        }
                    }

                    //Word not found in the remaining items of the line
                    if (foundIndex == -1)
                    {
                        canDo = false;
                        break;
                    }

                    if (foundIndex > lastMatchedIndex)
                    {
                        lastMatchedIndex = foundIndex;
                        firstLookedIndex = foundIndex + 1;
                    }
                    else
                    {
                        canDo = false;
                        break;
                    }
                }

                if (canDo)
                {
                    matching = true;
                }
            }

            return matching;
        }

        /// <summary>
        /// Defines a List of columns for the subset of lineElement objects of a page defined by tableTerminationInfo
        /// </summary>
        /// <param name="tableTerminationInfo">contin bounds of a table within a page to use for selecting lines belonging to a page</param>
        /// <param name="columnDescriptions">List of columnDescription defing columns in a table</param>
        /// <returns></returns>
        private List<TableRow> GetPageTableRows(TableTerminationInfo tableTerminationInfo, List<TableColumnDescription> columnDescriptions)
        {
            List<TableRow> tableRows = null;

            bool canDo = true;

            List<TableRow> tableRowList = new List<TableRow>();

            List<PDFLine> lineList = null;

            if (tableTerminationInfo == null || tableTerminationInfo.Page == null)
            {
                canDo = false;
            }

            if (canDo)
            {
                if (columnDescriptions == null || columnDescriptions.Count == 0)
                {
                    canDo = false;
                }
            }
            if (canDo)
            {
                lineList = tableTerminationInfo.Page.Lines.Where(currentPDFLine => currentPDFLine.UpperBound >= tableTerminationInfo.TableStartBound && currentPDFLine.LowerBound <= tableTerminationInfo.TableEndBound).OrderBy(currentPDFLine => currentPDFLine.UpperBound).ToList();
                if (lineList == null || lineList.Count == 0)
                {
                    canDo = false;
                }
            }
            if (canDo)
            {
                foreach (PDFLine currentLine in lineList)
                {
                    TableRow currentRow = new TableRow();
                    /*
                     * We must ensure the cells come in the table in the right order
                     * If we loop through the columns - the cells are in order - no index needed because in each iteration we get all cells.
                     */
                    foreach (TableColumnDescription columnDescription in columnDescriptions)
                    {
                        TableColumn currentColumn = columnDescription;

                        List<PDFLineItem> currentItemList = null;

                        if (columnDescription.ColumnValueRequirement == TableColumnDescription.ColumnValueRequirements.OverlapsColumn)
                        {
                            currentItemList = currentLine.Items.Where(CurrentLineItem => CurrentLineItem.LeftBound >= columnDescription.LeftBound && CurrentLineItem.RightBound <= columnDescription.RightBound).OrderBy(CurrentLineItem => CurrentLineItem.LeftBound).ToList();
                        }
                        if (columnDescription.ColumnValueRequirement == TableColumnDescription.ColumnValueRequirements.StartsInColumn)
                        {
                            currentItemList = currentLine.Items.Where(CurrentLineItem => CurrentLineItem.LeftBound >= columnDescription.LeftBound && CurrentLineItem.LeftBound <= columnDescription.RightBound).OrderBy(CurrentLineItem => CurrentLineItem.LeftBound).ToList();
                        }

                        if (currentItemList != null && currentItemList.Count > 0)
                        {
                            TableCell tableCell = new TableCell(currentRow, currentColumn, currentItemList);
                            currentRow.TableCells.Add(tableCell);
                        }
                    }
                    if (currentRow.TableCells != null && currentRow.TableCells.Count > 0)
                    {
                        tableRowList.Add(currentRow);
                    }
                }
                if (tableRowList.Count > 0)
                {
                    tableRows = tableRowList;
                }
            }

            return tableRows;
        }
        #endregion

    }
}
