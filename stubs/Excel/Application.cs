// Stand-in for Microsoft Excel's COM interop assembly (Microsoft.Office.Interop.Excel). It is not Excel and
// starts no process: it holds only the members 001 Lohnkompressor and 020 JTL-Connector call and does their
// work on .xls/.xlsx files through NPOI (HSSF for .xls, XSSF for .xlsx).
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;

namespace Microsoft.Office.Interop.Excel
{
    /// <summary>
    /// The Excel application. <c>New Excel.Application</c> creates it; Mono's <c>CreateObject("Excel.Application")</c>
    /// finds it by its ProgId in the program's folder.
    /// </summary>
    [ProgId("Excel.Application")]
    public class Application
    {
        private bool _visible;

        public Application()
        {
            Workbooks = new Workbooks();
        }

        public Workbooks Workbooks { get; }

        /// <summary>Handle of Excel's main window; there is no window here, so 0.</summary>
        public int Hwnd => 0;

        /// <summary>
        /// Showing Excel means here: every open workbook is saved as a copy in the temp folder and its path is
        /// written to the console, so the user can open the result.
        /// </summary>
        public bool Visible
        {
            get => _visible;
            set
            {
                if (value && !_visible)
                {
                    foreach (Workbook workbook in Workbooks.Items)
                    {
                        Console.WriteLine("Excel-Stand-in: Arbeitsmappe " + workbook.Name + " gespeichert unter " + workbook.SaveCopyToTemp());
                    }
                }
                _visible = value;
            }
        }
    }

    /// <summary>The open workbooks of one <see cref="Application"/>.</summary>
    public class Workbooks
    {
        private int _newBookNo;

        internal readonly List<Workbook> Items = new List<Workbook>();

        internal Workbooks()
        {
        }

        /// <summary>Reads the whole file into memory (the file stays free); an unreadable file throws a COMException.</summary>
        public Workbook Open(string Filename)
        {
            IWorkbook book;
            try
            {
                using (var stream = new FileStream(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                {
                    book = WorkbookFactory.Create(stream);
                }
            }
            catch (Exception ex)
            {
                throw new COMException("Die Datei '" + Filename + "' kann nicht geöffnet werden oder ist keine Excel-Datei. " + ex.Message, ex);
            }
            return Register(new Workbook(this, book, Filename));
        }

        /// <summary>A new workbook with one empty sheet; its file format is chosen by <see cref="Workbook.SaveAs"/>.</summary>
        public Workbook Add()
        {
            var book = new XSSFWorkbook();
            book.CreateSheet(Worksheet.NewSheetName(1));
            return Register(new Workbook(this, book, "Mappe" + ++_newBookNo));
        }

        private Workbook Register(Workbook workbook)
        {
            Items.Add(workbook);
            return workbook;
        }
    }
}
