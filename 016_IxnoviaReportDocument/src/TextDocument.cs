using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Ixnovia.Report.Document
{
    /// <summary>
    /// Representing a Text Content Node
    /// </summary>
    public class TextDocument
    {
        /// <summary>
        /// Get or set title (used in title, page header and PDF metadata)
        /// </summary>
        public string Title { get; set; }

        /// <summary>
        /// Get or set header (used on page header in PDF, invisible for markdown)
        /// </summary>
        public string Header { get; set; }

        /// <summary>
        /// Get or set footer
        /// </summary>

        public string Footer { get; set; }

        /// <summary>
        /// Get or set Elements
        /// </summary>
        public List<DocumentElement> Elements { get; set; }


        /// <summary>
        /// Inititlize TextDocument
        /// </summary>
        public TextDocument(string title)
        {
            Elements = new List<DocumentElement>();
            Header = "";
            Footer = "";
            Title = title;
        }

        /// <summary>
        /// Add plaintext to docuemtn
        /// </summary>
        /// <param name="value"></param>
        public void AddText(string value)
        {
            Elements.Add(new TextElement(value));
        }

        /// <summary>
        /// Add List Item to document(list items are made up of single list items)
        /// </summary>
        /// <param name="value"></param>
        public void AddListItem(string value)
        {
            Elements.Add(new ListElement(value));
        }

        /// <summary>
        /// Add heading 1 to document
        /// </summary>
        /// <param name="value"></param>
        public void AddHeading1(string value)
        {
            Elements.Add(new Heading1Element(value));
        }

        /// <summary>
        /// Add heading 2 to document
        /// </summary>
        /// <param name="value"></param>
        public void AddHeading2(string value)
        {
            Elements.Add(new Heading2Element(value));
        }

        /// <summary>
        /// Add heading 3 to document
        /// </summary>
        /// <param name="value"></param>
        public void AddHeading3(string value)
        {
            Elements.Add(new Heading3Element(value));
        }

        /// <summary>
        /// Add Table Header, alignments are optional
        /// Must be L, R or C
        /// Values, sizes and Alignments must be the same length
        /// </summary>
        /// <param name="values"></param>
        /// <param name="sizes"></param>
        /// <param name="alignments"></param>
        public void AddTableHeader(string[] values, int[] sizes, string[] alignments = null)
        {
            Elements.Add(new TableHeaderElement(values, sizes, alignments));
        }

        /// <summary>
        /// Add table row (values must be the same length as the table header)
        /// </summary>
        public void AddTableRow(params string[] values)
        {
            // Values must have the same length as header
            Elements.Add(new TableRowElement(values));
        }

        /// <summary>
        /// Add page break
        /// </summary>
        public void AddPageBreak()
        {
            Elements.Add(new PageBreakElement());
        }

        /// <summary>
        /// Get Markdown as string
        /// </summary>
        public override string ToString()
        {
            if (!Elements.Any())
                return "";

            var sb = new StringBuilder();
            foreach (var element in Elements)
            {
                sb.AppendLine(element.ToString());
            }

            return sb.ToString();
        }
    }
}
