using System;
using System.IO;
using System.Linq;
using Ixnovia.Report.Document;
using Ixnovia.Report.Document.Pdf;

namespace Examples
{
    /// <summary>016: builds a TextDocument from a text file and saves it as Markdown (.md) and PDF (.pdf).
    /// Lines: "# ", "## ", "### " headings, "* " list items, "|a|b|" table rows (the first row of a table is its header), "---" page break, others text.
    /// Arguments: input file, output file name without extension [title].</summary>
    public static class Example016
    {
        public static int Run(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("Aufruf: 016 <Textdatei> <Ausgabe ohne Endung> [Titel]");
                return 2;
            }
            var document = new TextDocument(args.Length > 2 ? args[2] : Path.GetFileNameWithoutExtension(args[0])) { Header = args[0] };
            bool inTable = false;
            foreach (string line in File.ReadAllLines(args[0]))
            {
                bool tableLine = line.StartsWith("|");
                if (tableLine)
                {
                    string[] values = line.Trim('|').Split('|').Select(v => v.Trim()).ToArray();
                    if (inTable) document.AddTableRow(values);
                    else document.AddTableHeader(values, values.Select(v => Math.Max(v.Length, 1)).ToArray());
                }
                else if (line.StartsWith("### ")) document.AddHeading3(line.Substring(4));
                else if (line.StartsWith("## ")) document.AddHeading2(line.Substring(3));
                else if (line.StartsWith("# ")) document.AddHeading1(line.Substring(2));
                else if (line.StartsWith("* ")) document.AddListItem(line.Substring(2));
                else if (line == "---") document.AddPageBreak();
                else if (line.Trim().Length > 0) document.AddText(line);
                inTable = tableLine;
            }
            TextDocumentToMarkdown.SaveAsMarkdown(document, args[1] + ".md");
            TextDocumentToPdf.SaveAsPdf(document, args[1] + ".pdf", new StyleParameter { HideTotalPageNo = false });
            Console.WriteLine(document);
            Console.WriteLine(args[1] + ".md und " + args[1] + ".pdf geschrieben.");
            return 0;
        }
    }
}
