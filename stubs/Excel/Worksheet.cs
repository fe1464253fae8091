// Stand-in for Microsoft Excel's COM interop assembly (Microsoft.Office.Interop.Excel): one sheet of a workbook,
// held as an NPOI sheet.
using System;
using System.Runtime.InteropServices;
using NPOI.SS.UserModel;
using NPOI.SS.Util;

namespace Microsoft.Office.Interop.Excel
{
    public class Worksheet
    {
        internal Worksheet(Workbook parent, ISheet sheet)
        {
            Parent = parent;
            Sheet = sheet;
        }

        internal Workbook Parent { get; }

        internal ISheet Sheet { get; private set; }

        /// <summary>0-based position in the workbook.</summary>
        internal int Index => Parent.Book.GetSheetIndex(Sheet);

        internal int LastRow => Parent.Book.SpreadsheetVersion.LastRowIndex;

        internal int LastColumn => Parent.Book.SpreadsheetVersion.LastColumnIndex;

        /// <summary>The name a new sheet gets in a German Excel.</summary>
        internal static string NewSheetName(int number) => "Tabelle" + number;

        /// <summary>Renaming follows Excel's rules (at most 31 characters, none of : \ / ? * [ ], unique).</summary>
        public string Name
        {
            get => Sheet.SheetName;
            set
            {
                if (value != Sheet.SheetName) Parent.Book.SetSheetName(Index, value);
            }
        }

        public XlSheetVisibility Visible =>
            Parent.Book.IsSheetVeryHidden(Index) ? XlSheetVisibility.xlSheetVeryHidden
            : Parent.Book.IsSheetHidden(Index) ? XlSheetVisibility.xlSheetHidden
            : XlSheetVisibility.xlSheetVisible;

        /// <summary>All cells of the sheet; <c>Cells(row, column)</c> is one cell, counted from 1.</summary>
        public Range Cells => new Range(this, 0, 0, LastRow, LastColumn);

        /// <summary>All columns of the sheet; <c>Columns(n)</c> is the whole n-th column.</summary>
        public Range Columns => new Range(this, 0, 0, LastRow, LastColumn, true);

        /// <summary>Makes this the workbook's active and only selected sheet.</summary>
        public void Activate()
        {
            for (int index = 0; index < Parent.Book.NumberOfSheets; index++)
            {
                Parent.Book.GetSheetAt(index).IsSelected = index == Index;
            }
            Parent.Book.SetActiveSheet(Index);
        }

        /// <summary>
        /// A range by address ("A1", "A1:D4", "$B$2") or, with two arguments, the block spanning both (addresses
        /// or ranges).
        /// </summary>
        public Range Range(object Cell1, object Cell2 = null)
        {
            Range first = ToRange(Cell1);
            if (Cell2 == null || Cell2 is System.Reflection.Missing) return first;
            Range second = ToRange(Cell2);
            return new Range(this, Math.Min(first.Row1, second.Row1), Math.Min(first.Column1, second.Column1),
                Math.Max(first.Row2, second.Row2), Math.Max(first.Column2, second.Column2));
        }

        internal void Rebind(ISheet sheet)
        {
            Sheet = sheet;
        }

        private Range ToRange(object cell)
        {
            if (cell is Range range) return range;
            CellRangeAddress address;
            try
            {
                address = CellRangeAddress.ValueOf(Convert.ToString(cell));
            }
            catch (Exception ex)
            {
                throw new COMException("Ungültiger Bereich '" + cell + "'.", ex);
            }
            return new Range(this, address.FirstRow, address.FirstColumn, address.LastRow, address.LastColumn);
        }
    }
}
