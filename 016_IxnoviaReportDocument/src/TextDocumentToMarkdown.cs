using System.IO;

namespace Ixnovia.Report.Document
{
    /// <summary>
    /// Markdown (Git) Export for TextDocument
    /// </summary>
    public class TextDocumentToMarkdown
    {
        /// <summary>
        /// Saves TextDocument as Markdown (Git Markup) file
        /// </summary>
        public static void SaveAsMarkdown(TextDocument source, string fileName)
        {
            File.WriteAllText(fileName, source.ToString());
        }
    }
}
