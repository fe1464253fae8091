using System;
using System.Linq;
using Ixnovia.Report.Document.Properties;

namespace Ixnovia.Report.Document
{
    /// <summary>
    /// Markdown Table Header
    /// </summary>
    public class TableHeaderElement : DocumentElement
    {
        /// <summary>
        /// Get or set Values - Values must be the same length as Sizes and Allgments
        /// </summary>
        public string[] Values { get; set; }

        /// <summary>
        /// Get or set sizes - sizes must be the same length as Values and Alignments
        /// </summary>
        public int[] Sizes { get; set; }

        /// <summary>
        /// Get or set alignments, Values must be L,R or C - alignments must be the same length as values and sizes
        /// </summary>
        public string[] Alignments { get; set; }

        /// <summary>
        /// Initializes the header
        /// </summary>
        /// <exception cref="ApplicationException"></exception>
        public TableHeaderElement(string[] values, int[] sizes, string[] alignments)
        {
            if (alignments != null)
            {
                if (values.Length != sizes.Length || values.Length != alignments.Length)
                    throw new ApplicationException(Resources.SizeOrAlignmentMissingMessage);
            }

            Values = values;
            Sizes = sizes;
            if (alignments == null)
            {
                alignments = new string[values.Length];
                for (int i = 0; i < alignments.Length; i++)
                {
                    alignments[i] = "L";
                }
            }

            Alignments = alignments;
        }

        /// <summary>
        /// Markdown Table Style Header - Markdown does not use Sizes
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            string[] dashes = Values.Select(e => new string('-', Math.Max(0, e.Length - 2))).ToArray();

            // Set Alignment from Letters
            for (int i = 0; i < Alignments.Length; i++)
            {
                switch (Alignments[i].ToLower())
                {
                    case "c":
                        dashes[i] = ":" + dashes[i] + ":";
                        break;
                    case "r":
                        dashes[i] = "-" + dashes[i] + ":";
                        break;
                    case "l":
                        dashes[i] = ":" + dashes[i] + "-";
                        break;
                    default:
                        throw new ApplicationException(Resources.ParameterAlignmentWrongMessage);
                }
            }

            return string.Join("|", Values) + _nl + string.Join("|", dashes);
        }
    }
}
