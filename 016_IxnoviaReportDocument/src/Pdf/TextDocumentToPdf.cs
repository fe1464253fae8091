/*
 * Converts a TextDocument into a PDF file with MigraDocCore. SaveAsPdf builds one MigraDoc
 * Document that all helpers share: SetupDocument defines page setup and named styles, a first
 * section gets its page header, and InsertData walks source.Elements in order, turning each
 * element into a styled paragraph, a table row or a new section. Consecutive table rows collect in
 * one open table, which is added to the current section when another kind of element or the end of
 * the list is reached. The renderer then lays out the finished document and writes it to fileName.
 */
using System;
using System.Linq;
using Ixnovia.Report.Document.Properties;
using MigraDocCore.DocumentObjectModel;
using MigraDocCore.DocumentObjectModel.Tables;
using MigraDocCore.Rendering;


namespace Ixnovia.Report.Document.Pdf
{
    using Document = MigraDocCore.DocumentObjectModel.Document;

    public class TextDocumentToPdf
    {

        /// <summary>
        /// Saves TextDocument as PDF file
        /// </summary>
        public static void SaveAsPdf(TextDocument source, string fileName, StyleParameter styleParameter = null )
        {
            // Document here is the MigraDoc type from the alias above, not the project's
            // TextDocument.
            Document document = new Document(); // MigraDoc - PDF Library

            // A null argument falls back to the defaults that a new StyleParameter defines.
            if (styleParameter == null)
                styleParameter = new StyleParameter();

            /// Odd Behaviour - must be called before Header
            SetupDocument(document, styleParameter);

            // SetupHeader writes into LastSection, so a section must exist before it runs.
            document.AddSection();
            // The header is attached to this first section only.
            SetupHeader(document, source, styleParameter);

            /// Set Title info in PDF metadata
            document.Info.Author = Environment.UserName;
            // Author is the operating-system user running the process.
            document.Info.Title = source.Title;

            /// Create PDF with all content from TextDocument
            InsertData(document, source, styleParameter);
            
            // The true argument requests Unicode text encoding in the PDF.
            var renderer = new PdfDocumentRenderer(true)
            {
                Document = document
            };

            // Layout must be rendered before PdfDocument holds pages to save.
            renderer.RenderDocument();
            renderer.PdfDocument.Save(fileName);

        }

        /// <summary>
        /// Insert Data from TextDocument into document
        /// </summary>
        private static void InsertData(Document document, TextDocument source, StyleParameter styleParameter)
        {
            // The table currently being filled; null means no table is open.
            Table table = null;

            foreach (var element in source.Elements)
            {
                // Save current table with edge if table element is finished
                if (!(element is TableRowElement) && table != null )
                {
                    // The open table is flushed before the current element is handled, so it lands
                    // ahead of that element's output; a new TableHeaderElement directly after rows
                    // first closes the old table and then opens another.
                    table.SetEdge(0, 0, table.Columns.Count, table.Rows.Count, Edge.Box, BorderStyle.Single, 1, Colors.Black);
                    document.LastSection.Add(table);
                    table = null;
                }

                // Element types are distinct classes, so at most one of these checks matches;
                // elements of other types add nothing.
                if (element is TextElement textElement)
                    document.LastSection.AddParagraph(textElement.Value);

                if (element is ListElement listElement)
                    document.LastSection.AddParagraph(listElement.Value, "BulletList");

                if (element is Heading1Element heading1Element)
                    document.LastSection.AddParagraph(heading1Element.Value, "Heading1");

                if (element is Heading2Element heading2Element)
                    document.LastSection.AddParagraph(heading2Element.Value, "Heading2");

                if (element is Heading3Element heading3Element)
                    document.LastSection.AddParagraph(heading3Element.Value, "Heading3");

                if (element is TableHeaderElement tableHeaderElement)
                {
                    var pageSetup = document.DefaultPageSetup;
                    // Printable width is the page width minus both side margins.
                    Unit maxTableWidth = pageSetup.PageWidth - pageSetup.RightMargin - pageSetup.LeftMargin;

                    // In landscape, PageHeight is taken as the horizontal extent.
                    if (document.DefaultPageSetup.Orientation == Orientation.Landscape)
                        maxTableWidth = pageSetup.PageHeight - pageSetup.RightMargin - pageSetup.LeftMargin;

                    var columnsCount = tableHeaderElement.Values.Length;
                    var sumOfAllSizes = tableHeaderElement.Sizes.Sum();

                    table = new Table();
                    table.Borders.Width = 0.5;

                    // Columns
                    for (int i = 0; i < columnsCount; i++)
                    {
                        // Widths are proportional to Sizes: with sizes {1, 2, 1} the sum is 4, so
                        // 16 cm of printable width gives columns of 4, 8 and 4 cm.
                        var currentColumn = table.AddColumn( maxTableWidth / sumOfAllSizes * tableHeaderElement.Sizes[i] );

                        // Alignment
                        currentColumn.Format.Alignment = ParagraphAlignment.Left;
                        // Matching is case-insensitive; any letter other than c, r or l throws.
                        // The constructor of TableHeaderElement fills missing alignments with "L".
                        switch (tableHeaderElement.Alignments[i].ToLower())
                        {
                            case "c":
                                currentColumn.Format.Alignment = ParagraphAlignment.Center;
                                break;
                            case "r":
                                currentColumn.Format.Alignment = ParagraphAlignment.Right;
                                break;
                            case "l":
                                currentColumn.Format.Alignment = ParagraphAlignment.Left;
                                break;
                            default:
                                throw new ApplicationException(Resources.ParameterAlignmentWrongMessage);
                        }
                    }


                    // The header row is bold and grey-shaded; HeadingFormat makes MigraDoc repeat
                    // it at the top of each page the table spans.
                    var row = table.AddRow();
                    row.Shading.Color = Colors.Gainsboro;
                    row.Format.Font.Bold = true;
                    row.HeadingFormat = true;

                    for (int i = 0; i < columnsCount; i++)
                    {
                        row.Cells[i].AddParagraph(tableHeaderElement.Values[i]);
                    }
                }

                if (element is TableRowElement tableRowElement)
                {
                    // Rows need an open table: for header, row, text, row the second row throws,
                    // because the text element closed the table.
                    if (table == null) throw new ApplicationException(Resources.TableHeaderMissingMessage);

                    var row = table.AddRow();
                    // Cells are filled left to right; with fewer values than columns the trailing
                    // cells stay empty.
                    for (int i = 0; i < tableRowElement.Values.Length; i++)
                    {
                        row.Cells[i].AddParagraph(tableRowElement.Values[i]);
                    }
                }

                if (element is PageBreakElement)
                {
                    // A page break starts a new MigraDoc section; any open table was already added
                    // to the previous section at the top of this loop.
                    var section = document.AddSection();

                    // Numbering restarts at 1 only when both flags are set.
                    if (styleParameter.HideTotalPageNo && styleParameter.SetBackToOne)
                        section.PageSetup.StartingNumber = 1;
                }

            }

            // Flushes a table that was still open when the element list ended.
            if (table != null)
            {
                table.SetEdge(0, 0, table.Columns.Count, table.Rows.Count, Edge.Box, BorderStyle.Single, 1, Colors.Black);
                document.LastSection.Add(table);
                table = null;
            }
        }

        /// <summary>
        /// Setup Document, this is a global setting
        /// </summary>
        private static void SetupDocument(Document document, StyleParameter styleParameter )
        {

            // Orientation is set first because the header tab stop chosen below depends on it.
            SetPageStyle(document, styleParameter);

            // Standard Text
            SetTextStyles(document.Styles["Normal"], styleParameter.StandardFont, styleParameter.StandardFontSizePoint, styleParameter.StandardColor, styleParameter.StandardBold, false, 0, 0 );


            // Heading 1
            SetTextStyles(document.Styles["Heading1"], styleParameter.Heading1Font, styleParameter.Heading1FontSizePoint, styleParameter.Heading1Color, styleParameter.Heading1Bold, true, 0, 6);

            // Heading 2
            SetTextStyles(document.Styles["Heading2"], styleParameter.Heading2Font, styleParameter.Heading2FontSizePoint, styleParameter.Heading2Color, styleParameter.Heading2Bold, false, 6, 6);

            // Heading 3
            SetTextStyles(document.Styles["Heading3"], styleParameter.Heading3Font, styleParameter.Heading3FontSizePoint, styleParameter.Heading3Color, styleParameter.Heading3Bold, false, 6, 6);

            // BulletList
            var bulletList = document.AddStyle("BulletList", "Normal");

            // Hanging indent: text sits at 1 cm while the bullet line starts 0.5 cm further left,
            // at 0.5 cm.
            bulletList.ParagraphFormat.LeftIndent = "1cm";
            bulletList.ParagraphFormat.FirstLineIndent = "-0.5cm";
            // Each BulletList paragraph becomes a level-one bullet, and ContinuePreviousList keeps
            // consecutive items in one list.
            bulletList.ParagraphFormat.ListInfo = new ListInfo
            {
                ContinuePreviousList = true,
                ListType = ListType.BulletList1
            };

            // Header
            var header = document.Styles["Header"];

            // This right-aligned tab stop is where AddTab in SetupHeader pushes the page number to
            // the right edge.
            if (document.DefaultPageSetup.Orientation == Orientation.Landscape)
                header.ParagraphFormat.AddTabStop("23cm", TabAlignment.Right);
            else
                header.ParagraphFormat.AddTabStop("14cm", TabAlignment.Right);
        }

        /// <summary>
        /// Design Text in Document
        /// </summary>
        private static void SetTextStyles(Style style, string name, int size, System.Drawing.Color color, bool bold, bool pageBreakBefore, int spaceBefore, int spaceAfter) {
            style.Font.Name = name;
            style.Font.Size = size;
            // Converts the System.Drawing colour channel by channel, alpha included, into
            // MigraDoc's colour type.
            style.Font.Color = new MigraDocCore.DocumentObjectModel.Color(color.A, color.R, color.G, color.B);
            style.Font.Bold = bold;
            // Only Heading1 passes true here, so every Heading1 paragraph starts on a new page.
            style.ParagraphFormat.PageBreakBefore = pageBreakBefore;
            // The integer spacings convert implicitly to MigraDoc units in points.
            style.ParagraphFormat.SpaceBefore = spaceBefore;
            style.ParagraphFormat.SpaceAfter = spaceAfter;
        }

        /// <summary>
        /// Design Pagestyle (Head, foot etc.)
        /// </summary>
        private static void SetPageStyle(Document document, StyleParameter styleParameter)
        {
            // A null Orientation keeps the library default; values other than p or l, in either
            // case, are ignored.
            if (styleParameter.Orientation != null)
                switch (styleParameter.Orientation.ToLower())
                {
                    case "p":
                        document.DefaultPageSetup.Orientation = Orientation.Portrait;
                        break;
                    case "l":
                        document.DefaultPageSetup.Orientation = Orientation.Landscape;
                        break;
                }

            // Zero leaves the default top margin; the default 4 gives a 4 cm margin, leaving room
            // for the header lines.
            if (styleParameter.PageHeaderHeightCm != 0)
            {
                document.DefaultPageSetup.TopMargin = Unit.FromCentimeter(styleParameter.PageHeaderHeightCm);
            }
        }

        /// <summary>
        /// Builds the primary page header of the current last section: title and page number, the
        /// custom Header text, then a ruled line.
        /// </summary>
        private static void SetupHeader( Document document, TextDocument source, StyleParameter styleParameter)
        {

            // Get the primary header
            var header = document.LastSection.Headers.Primary;

            // Create a paragraph with page number. See definition of style "Header".
            var paragraph = new Paragraph();

            // Set title, white space and page number
            paragraph.AddText(source.Title);
            // The tab jumps to the right tab stop set in SetupDocument, aligning the page number
            // at the right.
            paragraph.AddTab();
            paragraph.AddText("Seite: ");

            // Produces "Seite: 3" when hidden, otherwise "Seite: 3/10" with the total page count.
            if (styleParameter.HideTotalPageNo)
            {
                paragraph.AddPageField();
            }
            else
            {
                paragraph.AddPageField();
                paragraph.AddText("/");
                paragraph.AddNumPagesField();

            }
            header.Add(paragraph);
            // TextDocument initialises Header to an empty string, giving an empty paragraph unless
            // the caller sets it.
            header.AddParagraph(source.Header);
            
            // An empty paragraph with only a bottom border draws a line under the header.
            paragraph = new Paragraph();
            paragraph.Format.Borders.Bottom = new Border
            {
                Style = BorderStyle.Single,
                Color = Colors.Black
            };

            header.Add(paragraph);
        }
    }

}
