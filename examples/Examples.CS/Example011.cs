/*
 * Builds a PDF model from a plain text file and extracts one table from it. Pages are split at
 * form feeds and lines at newlines. Each non-space run becomes an item whose horizontal position
 * is its character index times 5, and each line occupies 10 vertical units. Column descriptions
 * come from the given character starts. The table is framed by one header word sequence and one
 * footer word sequence, and each row is printed with cells separated by bars.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using Ixnovia.Formats.PDF.Reader;
using Ixnovia.Formats.PDF.Reader.PDFTable;

namespace Examples
{
    /// <summary>011: extracts a table from the text lines of a PDF (a text file, one line per PDF line, pages split by form feed;
    /// each character is 5 units wide, each line 10 units high). Arguments: file "header words" "footer words" column starts (characters, e.g. 0,4,21).</summary>
    public static class Example011
    {
        public static int Run(string[] args)
        {
            if (args.Length < 4)
            {
                Console.Error.WriteLine("Aufruf: 011 <Textdatei> <\"Kopfwörter\"> <\"Fußwörter\"> <Spaltenanfänge, z. B. 0,4,21>");
                return 2;
            }
            // Removing "\r" makes CRLF and LF files give the same lines. An item at character 4 of
            // length 3 spans 20 to 35, and row 2 spans 20 to 28.
            var pages = File.ReadAllText(args[0]).Split('\f').Select(page => new PDFPage(page.Replace("\r", "").Split('\n').Select((text, row) =>
                new PDFLine(row * 10, row * 10 + 8, Regex.Matches(text, @"\S+").Cast<Match>().Select(m => new PDFLineItem(m.Value, m.Index * 5, (m.Index + m.Length) * 5)).ToList())))).ToList();
            // Column starts are scaled by the same factor of 5 as the items, so "0,4,21" becomes
            // 0, 20 and 105.
            var starts = args[3].Split(',').Select(s => int.Parse(s) * 5m).ToList();
            // Each column ends one unit before the next start and the last is open-ended: 0 to 19,
            // 20 to 104, and 105 to decimal.MaxValue.
            var columns = starts.Select((start, i) => new TableColumnDescription(start, i + 1 < starts.Count ? starts[i + 1] - 1 : decimal.MaxValue,
                TableColumnDescription.ColumnValueRequirements.StartsInColumn)).ToList();
            // Splitting drops empty entries, so repeated spaces between the words add no empty
            // search words.
            TableTerminationSequence Sequence(string words) => new TableTerminationSequence(new List<TableSequenceLine> {
                new TableSequenceLine(words.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries).ToList(), TableSequenceLine.TableTerminationSequenceSearchMode.Part) }, false);
            var description = new TableDescription(new List<TableTerminationSequence> { Sequence(args[1]) }, new List<TableTerminationSequence> { Sequence(args[2]) }, true, true, columns);

            var table = new TableExtractor().GetTable(new PDF(pages), description, -1, -1);
            // A null result ends the run with exit code 1.
            if (table == null)
            {
                Console.WriteLine("Keine Tabelle gefunden.");
                return 1;
            }
            foreach (var row in table.Rows)
            {
                Console.WriteLine(string.Join(" | ", row.TableCells.Select(cell => string.Join(" ", cell.Items.Select(item => item.Text)))));
            }
            return 0;
        }
    }
}
