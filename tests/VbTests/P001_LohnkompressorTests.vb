Imports System.IO
Imports Ixnovia.Application.Lohnkompressor
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' 001 Lohnkompressor through Base, as frmMain uses it: find the wage sheets of the chosen workbook, compress
''' the workbooks of its folder, write the log. The workbooks are made here through the Excel stand-in.
''' </summary>
Public Class P001_LohnkompressorTests
    Implements IDisposable

    ''' <summary>
    ''' Four key columns are followed by two wage columns. The tests write this as the table header
    ''' and join it to get the expected header row.
    ''' </summary>
    Private Shared ReadOnly Header As Object() = {"Pers.-Nr.", "Name", "Vorname", "Datum", "[A] Lohn [LA 300]", "Gehalt [LA 100]"}
    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test gets its own empty folder and no
    ''' files are shared between tests.
    ''' </summary>
    Private ReadOnly _Folder As String = Path.Combine(Path.GetTempPath(), "P001_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_Folder)
        ' Base reads its message file beside the program; the runner may shadow-copy 001, so it goes there too.
        Dim messageFile As String = Path.Combine(Path.GetDirectoryName(GetType(Base).Assembly.Location), "LohnkompressorMsgs.xml")
        ' The copy is made only when the file is missing, because File.Copy without overwrite
        ' throws when the target already exists.
        If Not File.Exists(messageFile) Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LohnkompressorMsgs.xml"), messageFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete removes every workbook, compressed output and log written during
        ' the test.
        Directory.Delete(_Folder, True)
    End Sub

    ''' <summary>
    ''' Writes a workbook in the input layout: per sheet "Firma" and mandate in row 1, "Zeitraum" and period in
    ''' row 2, the table (header first) from row 4.
    ''' </summary>
    Private Function WriteWorkbook(fileName As String, ParamArray sheets As (Name As String, Mandate As Integer, Period As Date, Table As Object()())()) As String
        Dim fullFileName As String = Path.Combine(_Folder, fileName)
        Dim workbook As Excel.Workbook = New Excel.Application().Workbooks.Add()
        For index As Integer = 0 To sheets.Length - 1
            ' The first sheet reuses the workbook's existing sheet 1. Each further sheet is added
            ' after sheet number index, the one written just before it, which keeps the input
            ' order.
            Dim sheet As Excel.Worksheet = If(index = 0, workbook.Worksheets(1), workbook.Worksheets.Add(Type.Missing, workbook.Worksheets(index)))
            sheet.Name = sheets(index).Name
            ' VB array bounds are upper bounds. A table of two rows gives indices 0..5 by 0..6,
            ' that is 6 rows by 7 columns: row 1 holds Firma, row 2 holds Zeitraum, row 3 stays
            ' empty and the table starts in row 4.
            Dim values(3 + sheets(index).Table.Length, Header.Length) As Object
            values(0, 0) = "Firma" : values(0, 1) = sheets(index).Mandate
            values(1, 0) = "Zeitraum" : values(1, 1) = sheets(index).Period
            For row As Integer = 0 To sheets(index).Table.Length - 1
                For column As Integer = 0 To sheets(index).Table(row).Length - 1
                    values(3 + row, column) = sheets(index).Table(row)(column)
                Next
            Next
            ' The whole array is written at once from A1, so array row 3 lands in sheet row 4.
            sheet.Range("A1").Resize(values.GetLength(0), values.GetLength(1)).Value = values
        Next
        workbook.SaveAs(fullFileName)
        workbook.Close(False, Nothing, Nothing)
        Return fullFileName
    End Function

    ''' <summary>
    ''' Reads a workbook back: per sheet its non-empty rows, each as its non-blank values joined by "|".
    ''' </summary>
    Private Shared Function ReadRows(fullFileName As String) As Dictionary(Of String, List(Of String))
        Dim result As New Dictionary(Of String, List(Of String))
        Dim workbook As Excel.Workbook = New Excel.Application().Workbooks.Open(fullFileName)
        For index As Integer = 1 To workbook.Worksheets.Count
            ' Only a fixed block of 30 rows by 10 columns is read. The Value of a multi-cell range
            ' is a 1-based two-dimensional array, which is why the loops start at 1.
            Dim values As Object(,) = workbook.Worksheets(index).Range("A1").Resize(30, 10).Value
            Dim rows As New List(Of String)
            For row As Integer = 1 To 30
                Dim cells As New List(Of String)
                For column As Integer = 1 To 10
                    Dim value As Object = values(row, column)
                    ' Empty cells are skipped, so the values close up to the left. Dates are
                    ' formatted dd.MM.yyyy to match the expected strings.
                    If value IsNot Nothing Then cells.Add(If(TypeOf value Is Date, Format(value, "dd.MM.yyyy"), value.ToString))
                Next
                ' Rows without any value are dropped, so the empty row 3 never appears in the
                ' result.
                If cells.Any Then rows.Add(String.Join("|", cells))
            Next
            result.Add(workbook.Worksheets(index).Name, rows)
        Next
        workbook.Close(False, Nothing, Nothing)
        Return result
    End Function

    ''' <summary>
    ''' Writes the log file as frmMain does after a run and returns its text.
    ''' </summary>
    Private Function LogFileText(base As Base) As String
        ' LogToFile returns the path of the log file it wrote, and that file is read back with
        ' code page 1252.
        Return File.ReadAllText(base.Log.LogToFile(_Folder), Text.Encoding.GetEncoding(1252))
    End Function

    <Fact>
    Public Sub GetWageWorkSheets_ReturnsSheetsWithWageTokens()
        ' The "Notizen" sheet has no wage header, so only the two wage sheets should be found.
        Dim fileName As String = WriteWorkbook("Lohn.xlsx",
            ("Lohn Jan", 4711, #1/1/2024#, {Header, New Object() {101, "Muster", "Max", #1/15/2024#, 10, 100}}),
            ("Notizen", 4711, #1/1/2024#, {New Object() {"Notiz", "Text"}, New Object() {"a", "b"}}),
            ("Lohn Feb", 4711, #2/1/2024#, {Header, New Object() {101, "Muster", "Max", #2/15/2024#, 10, 100}}))

        Dim sheets As List(Of WorkSheet) = New Base().GetWageWorkSheets(fileName)

        ' The expected order is the workbook order. The mandate comes from row 1, and month and
        ' year come from the row 2 period, as in "Lohn Jan|4711|1|2024".
        Assert.Equal({"Lohn Jan|4711|1|2024", "Lohn Feb|4711|2|2024"}, sheets.Select(Function(w) w.Name & "|" & w.MandateNo & "|" & w.Month & "|" & w.Year))
    End Sub

    <Fact>
    Public Sub CompressWorkSheets_MergesWorkbooksOfFolderIntoOneSheetPerMonth()
        ' The chosen workbook holds one January row and one February row. Together with the other
        ' files, this gives one output sheet per month.
        Dim baseFile As String = WriteWorkbook("Lohn.xlsx", ("Lohn", 4711, #1/1/2024#, {Header,
            New Object() {101, "Muster", "Max", #1/15/2024#, 10, 100},
            New Object() {102, "Beispiel", "Eva", #2/3/2024#, 20, 200}}))
        ' Wage columns in another order: "[A] Lohn [LA 300]" is this sheet's second wage column.
        Dim otherFile As String = WriteWorkbook("Lohn Nachtrag.xls", ("Lohn", 4711, #1/1/2024#, {
            New Object() {"Pers.-Nr.", "Name", "Vorname", "Datum", "Gehalt [LA 100]", "[A] Lohn [LA 300]"},
            New Object() {101, "Muster", "Max", #1/20/2024#, 300, 30},
            New Object() {103, "Neu", "Nina", #2/10/2024#, 400, 40}}))
        ' Mandate 815 differs from 4711, so this workbook must be left out of the result.
        WriteWorkbook("Fremd.xlsx", ("Lohn", 815, #1/1/2024#, {Header, New Object() {104, "Fremd", "Fritz", #1/5/2024#, 50, 500}}))
        ' NPOI writes a workbook with no sheets, which the compression must skip with a warning.
        Using stream As New FileStream(Path.Combine(_Folder, "Leer.xlsx"), FileMode.Create)
            Call New NPOI.XSSF.UserModel.XSSFWorkbook().Write(stream)
        End Using
        Dim base As New Base()

        ' Single throws unless exactly one wage sheet is found in the chosen workbook.
        Dim compressedFile As String = base.CompressWorkSheets(base.GetWageWorkSheets(baseFile).Single)

        Assert.Equal(Path.Combine(_Folder, "Lohn_verdichtet.xlsx"), compressedFile.Replace("\", "/"))
        Dim headerRow As String = String.Join("|", Header)
        Dim source As Func(Of String, String) = Function(file) "Quelle: " & file & ", Arbeitsblatt Lohn"
        ' The expected result has one sheet per month named MM.yyyy, with each source file's rows
        ' after its own "Quelle" line. The other file's row with Gehalt 300 and Lohn 30 must come
        ' out as "30|300" in header order, and employee 101 appears twice in January because rows
        ' are not merged.
        Dim expected As New Dictionary(Of String, List(Of String)) From {
            {"01.2024", New List(Of String) From {"Mandanten-Nr.|4711", "Zeitraum|01.01.2024", headerRow,
                source(baseFile), "101|Muster|Max|15.01.2024|10|100", source(otherFile), "101|Muster|Max|20.01.2024|30|300"}},
            {"02.2024", New List(Of String) From {"Mandanten-Nr.|4711", "Zeitraum|01.02.2024", headerRow,
                source(baseFile), "102|Beispiel|Eva|03.02.2024|20|200", source(otherFile), "103|Neu|Nina|10.02.2024|40|400"}}}
        ' Assert.Equal compares the dictionaries key by key and the row lists element by element.
        Assert.Equal(expected, ReadRows(compressedFile))
        ' The other mandate is left out, the workbook without sheets is skipped, and both reach the log.
        Assert.False(base.Log.HasErrors)
        Dim log As String = LogFileText(base)
        Assert.Contains("andere Mandanten-Nr. (815)", log)
        ' The spacing after "Warnung" must match the log file exactly.
        Assert.Contains("Warnung        Die Excel-Arbeitsmappe Leer.xlsx enthält keine Tabellenblätter", log)
    End Sub

    <Fact>
    Public Sub CompressWorkSheets_RefusesPeriodsFromCutOffDate()
        ' The second row, dated 02.04.2024, lies after the date named in the expected error
        ' message.
        Dim baseFile As String = WriteWorkbook("Lohn.xlsx", ("Lohn", 4711, #3/1/2024#, {Header,
            New Object() {101, "Muster", "Max", #3/15/2024#, 10, 100},
            New Object() {101, "Muster", "Max", #4/2/2024#, 10, 100}}))
        WriteWorkbook("Lohn 2.xlsx", ("Lohn", 4711, #3/1/2024#, {Header, New Object() {102, "Beispiel", "Eva", #3/20/2024#, 20, 200}}))
        Dim base As New Base()

        ' A refused compression returns an empty string instead of a file path.
        Assert.Equal("", base.CompressWorkSheets(base.GetWageWorkSheets(baseFile).Single))

        Assert.Contains("Fehler         Lohndatenkomprimierung nur bis einschließlich 31.03.2024!", LogFileText(base))
        ' Besides the error entry, a refused run must leave no compressed workbook behind.
        Assert.False(File.Exists(Path.Combine(_Folder, "Lohn_verdichtet.xlsx")))
    End Sub

End Class
