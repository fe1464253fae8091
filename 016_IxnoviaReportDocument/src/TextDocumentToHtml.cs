/*
 * Declares a public class TextDocumentToHtml that has no members.
 */
namespace Ixnovia.Report.Document
{
    public class TextDocumentToHtml
    {
    }
}
