// Stand-in for Microsoft Excel's COM interop assembly (Microsoft.Office.Interop.Excel): a block of cells of one
// sheet and its formats, read and written through NPOI.
using System;
using System.Globalization;
using System.Linq;
using System.Runtime.InteropServices;
using NPOI.SS.UserModel;
using HAlign = NPOI.SS.UserModel.HorizontalAlignment;

namespace Microsoft.Office.Interop.Excel
{
    /// <summary>A block of cells; rows and columns are held 0-based, as NPOI counts them.</summary>
    public class Range
    {
        /// <summary>Excel's value for an error cell is this plus NPOI's error code (#DIV/0! gives 0x800A07D7).</summary>
        private const int ErrorValueBase = unchecked((int)0x800A07D0);

        private readonly bool _isColumns;

        internal Range(Worksheet worksheet, int row1, int column1, int row2, int column2, bool isColumns = false)
        {
            Worksheet = worksheet;
            Row1 = row1;
            Column1 = column1;
            Row2 = row2;
            Column2 = column2;
            _isColumns = isColumns;
        }

        internal Worksheet Worksheet { get; }
        internal int Row1 { get; }
        internal int Column1 { get; }
        internal int Row2 { get; }
        internal int Column2 { get; }

        private int RowCount => Row2 - Row1 + 1;
        private int ColumnCount => Column2 - Column1 + 1;
        private bool IsWholeColumns => Row1 == 0 && Row2 == Worksheet.LastRow;
        private IWorkbook Book => Worksheet.Parent.Book;

        /// <summary>The block of the given size with the same top left cell; a size left out stays.</summary>
        public Range Resize(object RowSize = null, object ColumnSize = null)
        {
            int rows = IsMissing(RowSize) ? RowCount : Convert.ToInt32(RowSize);
            int columns = IsMissing(ColumnSize) ? ColumnCount : Convert.ToInt32(ColumnSize);
            if (rows < 1 || columns < 1) throw new COMException("Die Resize-Eigenschaft des Range-Objektes kann nicht zugeordnet werden.");
            return Part(Row1, Column1, Row1 + rows - 1, Column1 + columns - 1);
        }

        /// <summary>
        /// <c>(row, column)</c> counted from 1 from the top left cell; <c>(n)</c> alone is the n-th cell row by row,
        /// or of <see cref="Worksheet.Columns"/> the n-th whole column.
        /// </summary>
        public Range this[object RowIndex, object ColumnIndex = null]
        {
            get
            {
                int index = Convert.ToInt32(RowIndex) - 1;
                if (!IsMissing(ColumnIndex)) return Part(Row1 + index, Column1 + Convert.ToInt32(ColumnIndex) - 1);
                if (_isColumns) return new Range(Worksheet, Row1, Column1 + index, Row2, Column1 + index, true);
                return Part(Row1 + index / ColumnCount, Column1 + index % ColumnCount);
            }
        }

        /// <summary>
        /// Get: for one cell its value, for a block an Object(,) counted from 1. Blank cells give Nothing, numbers
        /// Double, date-formatted numbers Date, text String, truth values Boolean, errors Excel's Integer error
        /// values; a formula gives its last calculated result.
        /// Set: a 2-D array (any lower bounds) fills the block from its top left cell, as far as both reach; any
        /// other value goes into every cell. Values are kept as they are (text stays text); a Date gets a date
        /// format unless the cell already has one.
        /// </summary>
        public object Value
        {
            get
            {
                ISheet sheet = Worksheet.Sheet;
                if (RowCount == 1 && ColumnCount == 1) return ValueOf(sheet.GetRow(Row1)?.GetCell(Column1));
                var result = (object[,])Array.CreateInstance(typeof(object), new[] { RowCount, ColumnCount }, new[] { 1, 1 });
                for (int r = Row1; r <= Math.Min(Row2, sheet.LastRowNum); r++)
                {
                    IRow row = sheet.GetRow(r);
                    if (row == null) continue;
                    for (int c = Column1; c <= Math.Min(Column2, row.LastCellNum - 1); c++)
                    {
                        result[r - Row1 + 1, c - Column1 + 1] = ValueOf(row.GetCell(c));
                    }
                }
                return result;
            }
            set
            {
                if (value is Array array && array.Rank == 2)
                {
                    int rows = Math.Min(RowCount, array.GetLength(0));
                    int columns = Math.Min(ColumnCount, array.GetLength(1));
                    for (int r = 0; r < rows; r++)
                    {
                        for (int c = 0; c < columns; c++)
                        {
                            SetCellValue(GetCell(Row1 + r, Column1 + c), array.GetValue(array.GetLowerBound(0) + r, array.GetLowerBound(1) + c));
                        }
                    }
                }
                else
                {
                    ForEachCell(cell => SetCellValue(cell, value));
                }
            }
        }

        /// <summary>
        /// Puts text into every cell as if typed into Excel in the current culture (de-DE: "12,5" and "1.234"
        /// are numbers, "01.03.2024" a date, "'0815" the text 0815). Formulas are not supported: text beginning
        /// with "=" stays text.
        /// </summary>
        public object FormulaR1C1
        {
            set => ForEachCell(cell => SetCellValue(cell, value is string text ? ParseInput(text) : value));
        }

        /// <summary>An <see cref="XlHAlign"/> value.</summary>
        public object HorizontalAlignment
        {
            set
            {
                HAlign alignment;
                switch ((XlHAlign)Convert.ToInt32(value))
                {
                    case XlHAlign.xlHAlignLeft: alignment = HAlign.Left; break;
                    case XlHAlign.xlHAlignCenter: alignment = HAlign.Center; break;
                    case XlHAlign.xlHAlignRight: alignment = HAlign.Right; break;
                    default: throw new NotSupportedException("Ausrichtung " + value + " wird vom Excel-Stand-in nicht unterstützt.");
                }
                ApplyStyle("align" + alignment, style => style.Alignment = alignment);
            }
        }

        /// <summary>A number format code, stored as given.</summary>
        public object NumberFormat
        {
            set
            {
                string format = Convert.ToString(value, CultureInfo.InvariantCulture);
                ApplyStyle("format" + format, style => style.DataFormat = Book.CreateDataFormat().GetFormat(format));
            }
        }

        public Interior Interior => new Interior(this);

        public Font Font => new Font(this);

        public Borders Borders => new Borders(this);

        /// <summary>Fits the width of whole columns to their content; Excel refuses it for other blocks.</summary>
        public object AutoFit()
        {
            if (!IsWholeColumns) throw new COMException("Die AutoFit-Methode des Range-Objektes konnte nicht ausgeführt werden.");
            for (int column = Column1; column <= Column2; column++)
            {
                Worksheet.Sheet.AutoSizeColumn(column);
            }
            return true;
        }

        internal Range Part(int row1, int column1, int row2, int column2) => new Range(Worksheet, row1, column1, row2, column2);

        private Range Part(int row, int column) => Part(row, column, row, column);

        /// <summary>
        /// Gives every cell of the block the style its present style becomes by <paramref name="apply"/>; for whole
        /// columns the columns' default style as well, so cells written later take it on.
        /// </summary>
        internal void ApplyStyle(string change, Action<ICellStyle> apply)
        {
            ISheet sheet = Worksheet.Sheet;
            if (!IsWholeColumns)
            {
                ForEachCell(cell => cell.CellStyle = Derive(cell.CellStyle, change, apply));
                return;
            }
            for (int column = Column1; column <= Column2; column++)
            {
                sheet.SetDefaultColumnStyle(column, Derive(sheet.GetColumnStyle(column), change, apply));
            }
            foreach (IRow row in sheet)
            {
                for (int column = Column1; column <= Math.Min(Column2, row.LastCellNum - 1); column++)
                {
                    ICell cell = row.GetCell(column);
                    if (cell != null) cell.CellStyle = Derive(cell.CellStyle, change, apply);
                }
            }
        }

        internal static IFont CopyFont(IFont from, IFont to)
        {
            to.FontName = from.FontName;
            to.FontHeight = from.FontHeight;
            to.IsBold = from.IsBold;
            to.IsItalic = from.IsItalic;
            to.IsStrikeout = from.IsStrikeout;
            to.Underline = from.Underline;
            to.TypeOffset = from.TypeOffset;
            to.Color = from.Color;
            return to;
        }

        /// <summary>Copies a cell into a workbook of the other format; a formula that format cannot take keeps its last result.</summary>
        internal static void CopyValue(ICell from, ICell to)
        {
            CellType type = from.CellType;
            if (type == CellType.Formula)
            {
                try
                {
                    to.SetCellFormula(from.CellFormula);
                    to.Sheet.ForceFormulaRecalculation = true;
                    return;
                }
                catch (Exception)
                {
                    type = from.CachedFormulaResultType;
                }
            }
            switch (type)
            {
                case CellType.Numeric: to.SetCellValue(from.NumericCellValue); break;
                case CellType.String: to.SetCellValue(from.StringCellValue); break;
                case CellType.Boolean: to.SetCellValue(from.BooleanCellValue); break;
                case CellType.Error: to.SetCellErrorValue(from.ErrorCellValue); break;
            }
        }

        private static bool IsMissing(object argument) => argument == null || argument is System.Reflection.Missing;

        private static object ValueOf(ICell cell)
        {
            if (cell == null) return null;
            switch (cell.CellType == CellType.Formula ? cell.CachedFormulaResultType : cell.CellType)
            {
                case CellType.Numeric: return DateUtil.IsCellDateFormatted(cell) ? (object)cell.DateCellValue.Value : cell.NumericCellValue;
                case CellType.String: return cell.StringCellValue;
                case CellType.Boolean: return cell.BooleanCellValue;
                case CellType.Error: return ErrorValueBase + cell.ErrorCellValue;
                default: return null;
            }
        }

        /// <summary>What Excel makes of typed text: a date (day and month, with or without year and time), else a number, else the text.</summary>
        private static object ParseInput(string text)
        {
            if (text.StartsWith("'")) return text.Substring(1);
            CultureInfo culture = CultureInfo.CurrentCulture;
            string[] dates = { "d/M/yyyy", "d/M/yy", "d/M/", "d/M" };
            string[] formats = dates.Concat(dates.Select(d => d + " H:mm")).Concat(dates.Select(d => d + " H:mm:ss")).ToArray();
            if (DateTime.TryParseExact(text.Trim(), formats, culture, DateTimeStyles.None, out DateTime date) && date.Year >= 1900) return date;
            if (double.TryParse(text, NumberStyles.Float | NumberStyles.AllowThousands, culture, out double number)) return number;
            return text;
        }

        private void SetCellValue(ICell cell, object value)
        {
            switch (value)
            {
                case null:
                case DBNull _:
                    cell.SetBlank();
                    break;
                case string text:
                    cell.SetCellValue(text);
                    break;
                case bool flag:
                    cell.SetCellValue(flag);
                    break;
                case DateTime date:
                    cell.SetCellValue(date);
                    if (!DateUtil.IsADateFormat(cell.CellStyle.DataFormat, cell.CellStyle.GetDataFormatString()))
                    {
                        string format = date.TimeOfDay == TimeSpan.Zero ? "m/d/yy" : "m/d/yy h:mm";
                        cell.CellStyle = Derive(cell.CellStyle, "format" + format, style => style.DataFormat = Book.CreateDataFormat().GetFormat(format));
                    }
                    break;
                case IConvertible number when number.GetTypeCode() >= TypeCode.SByte && number.GetTypeCode() <= TypeCode.Decimal:
                    cell.SetCellValue(number.ToDouble(CultureInfo.InvariantCulture));
                    break;
                default:
                    cell.SetCellValue(Convert.ToString(value, CultureInfo.CurrentCulture));
                    break;
            }
        }

        private void ForEachCell(Action<ICell> action)
        {
            for (int row = Row1; row <= Row2; row++)
            {
                for (int column = Column1; column <= Column2; column++)
                {
                    action(GetCell(row, column));
                }
            }
        }

        /// <summary>The cell, made when missing; a new cell takes its column's default style.</summary>
        private ICell GetCell(int rowIndex, int column)
        {
            ISheet sheet = Worksheet.Sheet;
            IRow row = sheet.GetRow(rowIndex) ?? sheet.CreateRow(rowIndex);
            ICell cell = row.GetCell(column);
            if (cell == null)
            {
                cell = row.CreateCell(column);
                ICellStyle columnStyle = sheet.GetColumnStyle(column);
                if (columnStyle != null) cell.CellStyle = columnStyle;
            }
            return cell;
        }

        /// <summary>The style <paramref name="from"/> becomes by one change, made once per workbook.</summary>
        private ICellStyle Derive(ICellStyle from, string change, Action<ICellStyle> apply)
        {
            from = from ?? Book.GetCellStyleAt(0);
            string key = from.Index + "|" + change;
            if (!Worksheet.Parent.DerivedStyles.TryGetValue(key, out ICellStyle style))
            {
                style = Book.CreateCellStyle();
                style.CloneStyleFrom(from);
                apply(style);
                Worksheet.Parent.DerivedStyles.Add(key, style);
            }
            return style;
        }
    }

    /// <summary>The fill of a range.</summary>
    public class Interior
    {
        private readonly Range _range;

        internal Interior(Range range)
        {
            _range = range;
        }

        /// <summary>An index into Excel's 56-colour palette (15 is light grey); 0 or less removes the fill.</summary>
        public object ColorIndex
        {
            set
            {
                int index = Convert.ToInt32(value);
                _range.ApplyStyle("fill" + index, style =>
                {
                    // Excel's colour index n is entry n + 7 of the palette NPOI numbers from 0.
                    if (index > 0) style.FillForegroundColor = (short)(index + 7);
                    style.FillPattern = index > 0 ? FillPattern.SolidForeground : FillPattern.NoFill;
                });
            }
        }
    }

    /// <summary>The font of a range.</summary>
    public class Font
    {
        private readonly Range _range;

        internal Font(Range range)
        {
            _range = range;
        }

        public object Bold
        {
            set
            {
                bool bold = Convert.ToBoolean(value);
                _range.ApplyStyle("bold" + bold, style =>
                {
                    IWorkbook book = _range.Worksheet.Parent.Book;
                    IFont font = Range.CopyFont(style.GetFont(book), book.CreateFont());
                    font.IsBold = bold;
                    style.SetFont(font);
                });
            }
        }
    }

    /// <summary>The borders of a range; <c>Borders(XlBordersIndex)</c> is one edge or the inner lines.</summary>
    public class Borders
    {
        private readonly Range _range;

        internal Borders(Range range)
        {
            _range = range;
        }

        public Border this[XlBordersIndex Index] => new Border(_range, Index);
    }

    public class Border
    {
        private readonly Range _range;
        private readonly XlBordersIndex _index;

        internal Border(Range range, XlBordersIndex index)
        {
            _range = range;
            _index = index;
        }

        /// <summary>An <see cref="XlLineStyle"/> value; a continuous line is drawn thin.</summary>
        public object LineStyle
        {
            set
            {
                if ((XlLineStyle)Convert.ToInt32(value) != XlLineStyle.xlContinuous) throw new NotSupportedException("Linienart " + value + " wird vom Excel-Stand-in nicht unterstützt.");
                Apply(BorderStyle.Thin);
            }
        }

        /// <summary>An <see cref="XlBorderWeight"/> value.</summary>
        public object Weight
        {
            set
            {
                if ((XlBorderWeight)Convert.ToInt32(value) != XlBorderWeight.xlThin) throw new NotSupportedException("Linienstärke " + value + " wird vom Excel-Stand-in nicht unterstützt.");
                Apply(BorderStyle.Thin);
            }
        }

        private void Apply(BorderStyle line)
        {
            Range r = _range;
            string key = _index + "=" + line;
            switch (_index)
            {
                case XlBordersIndex.xlEdgeLeft:
                    r.Part(r.Row1, r.Column1, r.Row2, r.Column1).ApplyStyle(key, style => style.BorderLeft = line);
                    break;
                case XlBordersIndex.xlEdgeTop:
                    r.Part(r.Row1, r.Column1, r.Row1, r.Column2).ApplyStyle(key, style => style.BorderTop = line);
                    break;
                case XlBordersIndex.xlEdgeBottom:
                    r.Part(r.Row2, r.Column1, r.Row2, r.Column2).ApplyStyle(key, style => style.BorderBottom = line);
                    break;
                case XlBordersIndex.xlEdgeRight:
                    r.Part(r.Row1, r.Column2, r.Row2, r.Column2).ApplyStyle(key, style => style.BorderRight = line);
                    break;
                case XlBordersIndex.xlInsideVertical:
                    if (r.Column2 == r.Column1) break;
                    r.Part(r.Row1, r.Column1, r.Row2, r.Column2 - 1).ApplyStyle(key + "R", style => style.BorderRight = line);
                    r.Part(r.Row1, r.Column1 + 1, r.Row2, r.Column2).ApplyStyle(key + "L", style => style.BorderLeft = line);
                    break;
                case XlBordersIndex.xlInsideHorizontal:
                    if (r.Row2 == r.Row1) break;
                    r.Part(r.Row1, r.Column1, r.Row2 - 1, r.Column2).ApplyStyle(key + "B", style => style.BorderBottom = line);
                    r.Part(r.Row1 + 1, r.Column1, r.Row2, r.Column2).ApplyStyle(key + "T", style => style.BorderTop = line);
                    break;
            }
        }
    }
}
