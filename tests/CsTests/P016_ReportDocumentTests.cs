/*
 * Builds one TextDocument with headings, text, a table, a list item and a page break, then saves
 * it as Markdown and as PDF. The Markdown test compares the whole file text. The PDF test reads
 * the pages back with PdfPig and looks for the header line and the contents on each page. The last
 * test checks the errors for a row without a table header, an unknown alignment letter and header
 * arrays of different lengths.
 */
using System;
using System.IO;
using System.Linq;
using Ixnovia.Report.Document;
using Ixnovia.Report.Document.Pdf;
using UglyToad.PdfPig;
using Xunit;

namespace CsTests
{
    public class P016_ReportDocumentTests
    {
        private static TextDocument Report()
        {
            var document = new TextDocument("Monatsbericht") { Header = "Buchhaltung" };
            document.AddHeading1("Umsätze");
            document.AddText("Erlöse des Monats.");
            // Sets sizes 1 and 2 and alignments L and R. In Markdown this gives ":----|-----:",
            // with each separator as long as its header text (5 for "Konto", 6 for "Betrag") and
            // the colon on the aligned side.
            document.AddTableHeader(new[] { "Konto", "Betrag" }, new[] { 1, 2 }, new[] { "L", "R" });
            document.AddTableRow("8400", "12.345,67");
            document.AddHeading2("Hinweise");
            document.AddListItem("Zwei Rechnungen offen");
            // The break moves "Offene Posten" onto page 2 of the PDF. In the Markdown it shows
            // only as extra blank lines.
            document.AddPageBreak();
            document.AddHeading3("Offene Posten");
            return document;
        }

        [Fact]
        public void SaveAsMarkdown_WritesHeadingsListsAndTables()
        {
            string file = Path.GetTempFileName();
            try
            {
                TextDocumentToMarkdown.SaveAsMarkdown(Report(), file);

                string nl = Environment.NewLine;
                // Headings 1 and 2 are underlined with "=" and "-", each as long as its text (7
                // for "Umsätze", 8 for "Hinweise"). Heading 3 gets a "###" prefix instead. Using
                // Environment.NewLine keeps the expected text right on every platform.
                Assert.Equal(nl + "Umsätze" + nl + "=======" + nl + "Erlöse des Monats." + nl + "Konto|Betrag" + nl + ":----|-----:" + nl + "8400|12.345,67" + nl
                    + nl + "Hinweise" + nl + "--------" + nl + "* Zwei Rechnungen offen" + nl + nl + nl + "### Offene Posten" + nl + nl, File.ReadAllText(file));
            }
            finally
            {
                File.Delete(file);
            }
        }

        [Fact]
        public void SaveAsPdf_WritesPagesWithHeaderAndContent()
        {
            string file = Path.GetTempFileName();
            try
            {
                TextDocumentToPdf.SaveAsPdf(Report(), file);

                using (var pdf = PdfDocument.Open(file))
                {
                    Assert.Equal(2, pdf.NumberOfPages);
                    string first = string.Join(" ", pdf.GetPage(1).GetWords().Select(w => w.Text));
                    // Page 1's header line joins the document title, the page count "Seite: 1/2"
                    // and the Header property.
                    Assert.Contains("Monatsbericht Seite: 1/2 Buchhaltung", first);
                    Assert.Contains("Umsätze Erlöse des Monats. Konto Betrag 8400 12.345,67", first);
                    Assert.Contains("Zwei Rechnungen offen", first);
                    Assert.Contains("Offene Posten", string.Join(" ", pdf.GetPage(2).GetWords().Select(w => w.Text)));
                }
            }
            finally
            {
                File.Delete(file);
            }
        }

        [Fact]
        public void WrongTables_AreRefusedWithTheirMessages()
        {
            var rowWithoutHeader = new TextDocument("Fehler");
            rowWithoutHeader.AddTableRow("1", "2");
            var wrongAlignment = new TextDocument("Fehler");
            wrongAlignment.AddTableHeader(new[] { "A" }, new[] { 1 }, new[] { "X" });

            // A table row without a preceding header is refused. "X" is not among the accepted
            // alignment letters, and ToString reports this the same way as SaveAsPdf.
            // TableHeaderElement refuses two values with only one size.
            Assert.Equal("Tabellenkopf fehlt", Assert.Throws<ApplicationException>(() => TextDocumentToPdf.SaveAsPdf(rowWithoutHeader, Path.GetTempFileName())).Message);
            Assert.Contains("L, R oder C", Assert.Throws<ApplicationException>(() => TextDocumentToPdf.SaveAsPdf(wrongAlignment, Path.GetTempFileName())).Message);
            Assert.Contains("L, R oder C", Assert.Throws<ApplicationException>(() => wrongAlignment.ToString()).Message);
            Assert.Contains("Value, Size und Alignment", Assert.Throws<ApplicationException>(() => new TableHeaderElement(new[] { "A", "B" }, new[] { 1 }, new[] { "L", "L" })).Message);
        }
    }
}
