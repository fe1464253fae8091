/*
 * Holds the style choices TextDocumentToPdf reads: font names, point sizes, colours and bold flags
 * for standard text and three heading levels, plus orientation, top margin and page numbering. A
 * new instance yields Calibri at 11, 16, 13 and 10 points, with black body text and royal blue
 * bold headings.
 */
namespace Ixnovia.Report.Document
{
    public class StyleParameter
    {
        public string StandardFont { get; set; } = "Calibri";
        public string Heading1Font { get; set; } = "Calibri";
        public string Heading2Font { get; set; } = "Calibri";
        public string Heading3Font { get; set; } = "Calibri";

        public int StandardFontSizePoint { get; set; } = 11;
        public int Heading1FontSizePoint { get; set; } = 16;
        public int Heading2FontSizePoint { get; set; } = 13;
        public int Heading3FontSizePoint { get; set; } = 10;

        public System.Drawing.Color StandardColor { get; set; } = System.Drawing.Color.Black;
        public System.Drawing.Color Heading1Color { get; set; } = System.Drawing.Color.RoyalBlue;
        public System.Drawing.Color Heading2Color { get; set; } = System.Drawing.Color.RoyalBlue;
        public System.Drawing.Color Heading3Color { get; set; } = System.Drawing.Color.RoyalBlue;

        public bool Heading1Bold { get; set; } = true;
        public bool Heading2Bold { get; set; } = true;
        public bool Heading3Bold { get; set; } = true;
        public bool StandardBold { get; set; }

        /// <summary>
        /// "P" or "L", case-insensitive; other values leave orientation unchanged.
        /// </summary>
        public string Orientation { get; set; } = "P";

        /// <summary>
        /// Zero leaves the top margin unchanged.
        /// </summary>
        public double PageHeaderHeightCm { get; set; } = 4;

        /// <summary>
        /// True prints only the current page number, without the total.
        /// </summary>
        public bool HideTotalPageNo { get; set; }

        /// <summary>
        /// Takes effect only together with HideTotalPageNo, restarting numbering at 1 after each
        /// page break.
        /// </summary>
        public bool SetBackToOne { get; set; }
    }
}
