// Stand-in for Microsoft Excel's COM interop assembly (Microsoft.Office.Interop.Excel): workbook and its sheets,
// held as an NPOI workbook.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;

namespace Microsoft.Office.Interop.Excel
{
    public class Workbook
    {
        private readonly Workbooks _owner;
        private readonly List<Worksheet> _sheets = new List<Worksheet>();

        /// <summary>Styles made from a style by one change, so a change applied to many cells makes one style.</summary>
        internal readonly Dictionary<string, ICellStyle> DerivedStyles = new Dictionary<string, ICellStyle>();

        internal Workbook(Workbooks owner, IWorkbook book, string fullName)
        {
            _owner = owner;
            Book = book;
            FullName = fullName;
            Worksheets = new Sheets(this);
        }

        internal IWorkbook Book { get; private set; }

        internal string FullName { get; private set; }

        /// <summary>File name without the folder ("Mappe1" for a new workbook).</summary>
        internal string Name => FullName.Substring(FullName.LastIndexOfAny(new[] { '\\', '/' }) + 1);

        public Sheets Worksheets { get; }

        /// <summary>Brings the workbook's window to the front; there are no windows here.</summary>
        public void Activate()
        {
        }

        public void Close(object SaveChanges = null, object Filename = null, object RouteWorkbook = null)
        {
            if (SaveChanges is bool save && save)
            {
                SaveAs(Filename is string name ? name : FullName);
            }
            Book.Close();
            _owner.Items.Remove(this);
        }

        /// <summary>Saves in the format the extension names: .xls as Excel 97-2003 (HSSF), anything else as .xlsx (XSSF).</summary>
        public void SaveAs(object Filename)
        {
            string path = Convert.ToString(Filename);
            bool asXls = Path.GetExtension(path).Equals(".xls", StringComparison.OrdinalIgnoreCase);
            if (asXls != (Book is HSSFWorkbook))
            {
                ChangeFormat(asXls ? new HSSFWorkbook() : (IWorkbook)new XSSFWorkbook());
            }
            Write(path);
            FullName = path;
        }

        /// <summary>Writes the workbook, in its present format, to a new file in the temp folder and returns its path.</summary>
        internal string SaveCopyToTemp()
        {
            string body = Path.GetFileNameWithoutExtension(Name);
            string path = Path.Combine(Path.GetTempPath(), body + "_" + DateTime.Now.ToString("yyyyMMdd_HHmmss_fff") + (Book is HSSFWorkbook ? ".xls" : ".xlsx"));
            Write(path);
            return path;
        }

        internal Worksheet Wrap(ISheet sheet)
        {
            Worksheet result = _sheets.Find(w => w.Sheet == sheet);
            if (result == null)
            {
                result = new Worksheet(this, sheet);
                _sheets.Add(result);
            }
            return result;
        }

        private void Write(string path)
        {
            using (var stream = new FileStream(path, FileMode.Create, FileAccess.Write))
            {
                Book.Write(stream);
            }
        }

        /// <summary>Copies every sheet (values, formulas, styles, column widths, merged cells) into a workbook of the other format.</summary>
        private void ChangeFormat(IWorkbook target)
        {
            var styles = new Dictionary<short, ICellStyle>();
            ICellStyle CopyStyle(ICellStyle from)
            {
                if (from == null) return null;
                if (!styles.TryGetValue(from.Index, out ICellStyle to))
                {
                    to = target.CreateCellStyle();
                    to.Alignment = from.Alignment;
                    to.VerticalAlignment = from.VerticalAlignment;
                    to.WrapText = from.WrapText;
                    to.BorderLeft = from.BorderLeft;
                    to.BorderRight = from.BorderRight;
                    to.BorderTop = from.BorderTop;
                    to.BorderBottom = from.BorderBottom;
                    to.FillPattern = from.FillPattern;
                    to.FillForegroundColor = from.FillForegroundColor;
                    to.FillBackgroundColor = from.FillBackgroundColor;
                    to.DataFormat = target.CreateDataFormat().GetFormat(from.GetDataFormatString());
                    to.SetFont(Range.CopyFont(from.GetFont(Book), target.CreateFont()));
                    styles.Add(from.Index, to);
                }
                return to;
            }

            int lastColumn = Math.Min(Book.SpreadsheetVersion.LastColumnIndex, target.SpreadsheetVersion.LastColumnIndex);
            for (int index = 0; index < Book.NumberOfSheets; index++)
            {
                ISheet from = Book.GetSheetAt(index);
                ISheet to = target.CreateSheet(from.SheetName);
                to.IsSelected = from.IsSelected;
                if (Book.IsSheetHidden(index)) target.SetSheetHidden(index, Book.IsSheetVeryHidden(index) ? SheetState.VeryHidden : SheetState.Hidden);
                for (int column = 0; column <= Math.Min(lastColumn, 255); column++)
                {
                    if (from.GetColumnWidth(column) != from.DefaultColumnWidth * 256) to.SetColumnWidth(column, from.GetColumnWidth(column));
                    ICellStyle columnStyle = from.GetColumnStyle(column);
                    if (columnStyle != null && columnStyle.Index != 0) to.SetDefaultColumnStyle(column, CopyStyle(columnStyle));
                }
                foreach (IRow row in from)
                {
                    IRow newRow = to.CreateRow(row.RowNum);
                    newRow.Height = row.Height;
                    foreach (ICell cell in row)
                    {
                        if (cell.ColumnIndex > lastColumn) continue;
                        ICell newCell = newRow.CreateCell(cell.ColumnIndex);
                        newCell.CellStyle = CopyStyle(cell.CellStyle);
                        Range.CopyValue(cell, newCell);
                    }
                }
                foreach (var region in from.MergedRegions) to.AddMergedRegion(region);
                _sheets.Find(w => w.Sheet == from)?.Rebind(to);
            }
            target.SetActiveSheet(Book.ActiveSheetIndex);
            Book.Close();
            Book = target;
            DerivedStyles.Clear();
        }
    }

    /// <summary>The sheets of a workbook, counted from 1 as in Excel.</summary>
    public class Sheets
    {
        private readonly Workbook _workbook;

        internal Sheets(Workbook workbook)
        {
            _workbook = workbook;
        }

        public int Count => _workbook.Book.NumberOfSheets;

        /// <summary>The sheet at a 1-based position or of a name.</summary>
        public Worksheet this[object Index]
        {
            get
            {
                IWorkbook book = _workbook.Book;
                int position = Index is string name ? book.GetSheetIndex(name) : Convert.ToInt32(Index) - 1;
                if (position < 0 || position >= book.NumberOfSheets) throw new COMException("Index außerhalb des gültigen Bereichs: kein Tabellenblatt " + Index + " in " + _workbook.Name + ".");
                return _workbook.Wrap(book.GetSheetAt(position));
            }
        }

        /// <summary>
        /// Adds an empty sheet named "TabelleN" before <paramref name="Before"/>, after <paramref name="After"/>, or
        /// without either before the active sheet; the new sheet becomes the active one.
        /// </summary>
        public Worksheet Add(object Before = null, object After = null)
        {
            IWorkbook book = _workbook.Book;
            int position = After is Worksheet after ? after.Index + 1 : Before is Worksheet before ? before.Index : book.ActiveSheetIndex;
            int number = book.NumberOfSheets + 1;
            while (book.GetSheetIndex(Worksheet.NewSheetName(number)) >= 0) number++;
            ISheet sheet = book.CreateSheet(Worksheet.NewSheetName(number));
            book.SetSheetOrder(sheet.SheetName, position);
            Worksheet result = _workbook.Wrap(sheet);
            result.Activate();
            return result;
        }
    }
}
