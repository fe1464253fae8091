/*
 * Runs TableExtractor.GetTable on pages built in memory. Header and footer termination sequences
 * bound the table, and the x-ranges of the TableColumnDescription objects cut each line's words
 * into cells. The third TableDescription argument decides whether a page without its own header
 * still adds rows. The helpers turn plain strings into PDF lines and words with fixed geometry and
 * turn the result back into joined cell texts. The last test checks that empty word and line lists
 * are refused.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ixnovia.Formats.PDF.Reader;
using Ixnovia.Formats.PDF.Reader.PDFTable;
using Xunit;
using Mode = Ixnovia.Formats.PDF.Reader.PDFTable.TableSequenceLine.TableTerminationSequenceSearchMode;
using Req = Ixnovia.Formats.PDF.Reader.PDFTable.TableColumnDescription.ColumnValueRequirements;

namespace CsTests
{
    public class P011_PDFTableTests
    {
        // A page as the reader gives it: one PDFLine per text line (10 units high), one item per word (5 units per character).
        private static PDFPage Page(params string[] lines) => new PDFPage(lines.Select((text, row) => new PDFLine(row * 10, row * 10 + 8,
            System.Text.RegularExpressions.Regex.Matches(text, @"\S+").Cast<System.Text.RegularExpressions.Match>()
                .Select(m => new PDFLineItem(m.Value, m.Index * 5, (m.Index + m.Length) * 5)).ToList())));

        /// <summary>
        /// Each string becomes one TableSequenceLine, with its words split on single spaces and
        /// matched in Mode.Part. takeTerminationLine is passed unchanged to the sequence.
        /// </summary>
        private static TableTerminationSequence Sequence(bool takeTerminationLine, params string[] lines) =>
            new TableTerminationSequence(lines.Select(l => new TableSequenceLine(l.Split(' ').ToList(), Mode.Part)).ToList(), takeTerminationLine);

        /// <summary>
        /// Joins the texts of each cell's items with one blank, so the items "Schraube" and "M4" in
        /// one cell compare as "Schraube M4".
        /// </summary>
        private static List<string[]> Cells(Table table) =>
            table.Rows.Select(r => r.TableCells.Select(c => string.Join(" ", c.Items.Select(i => i.Text))).ToArray()).ToList();

        [Fact]
        public void GetTable_CutsLinesBetweenHeaderAndFooterIntoCells()
        {
            var pdf = new PDF(new List<PDFPage> { Page(
                "Rechnung 4711",
                "Pos Artikel          Menge",
                "1   Schraube M4      100",
                "2   Mutter M4        50 Stk",
                "Summe                150",
                "Seite 1") });
            // At 5 units per character, "1" at character 0 (x 0–5) falls into column 0–20.
            // "Schraube" starts at character 4 (x 20), so it opens the middle column. "100" and
            // "50" start at character 21 (x 105), so they open the last column. "Stk" at character
            // 24 (x 120) joins that last cell.
            var columns = new List<TableColumnDescription>
            {
                new TableColumnDescription(0, 20, Req.OverlapsColumn),
                new TableColumnDescription(20, 105, Req.OverlapsColumn),
                new TableColumnDescription(105, 200, Req.StartsInColumn),
            };
            // The header sequence matches the line holding both "Pos" and "Menge", and the footer
            // matches the "Summe" line. With takeTerminationLine false, neither of those lines
            // becomes a row. "Rechnung 4711" and "Seite 1" lie outside the bounds.
            var description = new TableDescription(new List<TableTerminationSequence> { Sequence(false, "Pos Menge") },
                new List<TableTerminationSequence> { Sequence(false, "Summe") }, false, false, columns);

            var table = new TableExtractor().GetTable(pdf, description, 0, 0);

            Assert.Equal(new[] { new[] { "1", "Schraube M4", "100" }, new[] { "2", "Mutter M4", "50 Stk" } }, Cells(table));
            // The cell holds the very TableColumnDescription it was sorted into, so the test
            // checks identity rather than equality.
            Assert.Same(columns[2], table.Rows[1].TableCells[2].Column);
        }

        [Fact]
        public void GetTable_PageWithoutHeaderOnlyWhenPageBoundAllowed()
        {
            // The second page has a row and a footer but no header line of its own.
            var pdf = new PDF(new List<PDFPage> { Page("Pos Menge", "1 100", "Summe"), Page("2 50", "Summe") });
            var columns = new List<TableColumnDescription> { new TableColumnDescription(0, 5, Req.StartsInColumn), new TableColumnDescription(5, 100, Req.StartsInColumn) };
            var header = new List<TableTerminationSequence> { Sequence(false, "Pos Menge") };
            var footer = new List<TableTerminationSequence> { Sequence(false, "Summe") };

            // The two calls differ only in the third TableDescription argument. With false, the
            // row "2 50" on the headerless page 2 is dropped; with true, the table continues onto
            // that page.
            var strict = new TableExtractor().GetTable(pdf, new TableDescription(header, footer, false, false, columns), -1, -1);
            var continued = new TableExtractor().GetTable(pdf, new TableDescription(header, footer, true, false, columns), -1, -1);

            Assert.Equal(new[] { new[] { "1", "100" } }, Cells(strict));
            Assert.Equal(new[] { new[] { "1", "100" }, new[] { "2", "50" } }, Cells(continued));
        }

        [Fact]
        public void GetTable_FooterOfTwoLinesReachesTheFirstLineOfThePage()
        {
            // The footer's lines are matched upward: "Gesamt", then "Zwischensumme" on the line above it (line 0).
            var pdf = new PDF(new List<PDFPage> { Page("Zwischensumme 10", "Gesamt 12") });
            var columns = new List<TableColumnDescription> { new TableColumnDescription(0, 100, Req.StartsInColumn) };
            // No header list is given (null), and the footer sequence is built with
            // takeTerminationLine true. The expected table keeps "Zwischensumme 10" and not
            // "Gesamt 12". The single column from 0 to 100 gathers both words of that line into
            // one cell.
            var description = new TableDescription(null, new List<TableTerminationSequence> { Sequence(true, "Gesamt", "Zwischensumme") }, true, false, columns);

            var table = new TableExtractor().GetTable(pdf, description, 0, 0);

            Assert.Equal(new[] { new[] { "Zwischensumme 10" } }, Cells(table));
        }

        [Fact]
        public void TerminationSequence_WithoutWords_IsRefused()
        {
            // An empty word list for a line and an empty line list for a sequence both raise
            // ArgumentException in their constructors.
            var ex = Assert.Throws<ArgumentException>(() => new TableSequenceLine(new List<string>(), Mode.Complete));
            Assert.Contains("Liste ist leer", ex.Message);
            Assert.Throws<ArgumentException>(() => new TableTerminationSequence(new List<TableSequenceLine>(), false));
        }
    }
}
