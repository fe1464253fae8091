' Reads an Excel workbook through Office interop into the program's own Workbook, WorkSheet and
' Cell objects. ReadExcelWorkBook opens the file and checks it. For each visible sheet it copies a
' fixed block of values into an array, which GetWorkSheet turns into a WorkSheet with one Cell per
' filled entry. The Excel workbook is closed without saving once reading ends. The log is taken
' from Base lazily.
Imports ixnoviaUniversal

Friend Class ExcelReader
#Region "Fields"

    Private _Base As Base
    Private _Log As Log

#End Region 'Fields

#Region "Constructors"

    Friend Sub New(base As Base)
        MyBase.New()
        _Base = base
    End Sub

#End Region 'Constructors

#Region "Properties"

    Friend ReadOnly Property Base As Base
        Get
            Return _Base
        End Get
    End Property

    Friend ReadOnly Property Log As Log
        Get
            ' Base creates its reader before its log, so the log is taken on first use.
            If Me._Log Is Nothing Then Me._Log = Base.Log
            Return Me._Log
        End Get
    End Property

#End Region 'Properties

#Region "Methods"

    Friend Function ReadExcelWorkBook(excel As Microsoft.Office.Interop.Excel.Application, xLSfileName As String) As Workbook
        Dim result As New Workbook(xLSfileName)
        Dim isValid As Boolean = True
        Dim fileName As String = ""

        ' Only the bare file name with extension is used, in the log messages below.
        fileName = ixnoviaUniversal.Files.SplitFileName(xLSfileName).FileNameWithExtension
        Dim msWorkbook As Microsoft.Office.Interop.Excel.Workbook = excel.Workbooks.Open(xLSfileName)
        Try

        If msWorkbook Is Nothing Then
            isValid = False
            Me.Log.AddLogEntry(LogLevel.Warning, "Die Excel-Arbeitsmappe " & fileName & " konnte nicht geöffnet werden oder ist keine Excel-Datei.")
        ElseIf msWorkbook.Worksheets?.Count <= 0 Then
            isValid = False
            Me.Log.AddLogEntry(LogLevel.Warning, "Die Excel-Arbeitsmappe " & fileName & " enthält keine Tabellenblätter")
        End If

        If isValid = True Then
            ' Interop sheet collections are 1-based, so indices run from 1 to Count.
            For index = 1 To msWorkbook.Worksheets.Count
                Dim msWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = msWorkbook.Worksheets(index)
                ' Hidden and very hidden sheets are skipped and do not appear in the result.
                If msWorkSheet.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible Then
                    ' Reads a fixed block of 5000 rows by 100 columns from A1 in one call, so data
                    ' outside this block is not read. The width must match the column count of 100
                    ' passed on the next line.
                    Dim dataArray(,) As Object = msWorkSheet.Range("A1").Resize(5000, 100).Value
                    Dim newWorkSheet As WorkSheet = Me.GetWorkSheet(result, msWorkSheet, dataArray, 100)
                    result.WorkSheets.Add(newWorkSheet)
                    ' Drops the reference to the large array so that it can be collected before
                    ' the next sheet is read.
                    dataArray = New Object(0, 0) {}
                    GC.Collect()
                End If
            Next
        End If

        Finally
            ' Discards any changes, and also runs when reading throws.
            msWorkbook.Close(False, Nothing, Nothing)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Loops over the array's own bounds, so the 1-based arrays that interop returns are handled as
    ''' they are. A null or empty array gives a sheet with no cells and no DataArray set.
    ''' </summary>
    Friend Function GetWorkSheet(SourceWorkBook As Workbook, SourceWorkSheet As Microsoft.Office.Interop.Excel.Worksheet, dataArray(,) As Object, columnCount As Integer) As WorkSheet
        Dim result As New WorkSheet(SourceWorkBook, SourceWorkSheet.Name, columnCount, Base.GetNextObjectID())

        If Not dataArray Is Nothing Then
            If dataArray.Length <> 0 Then
                result.DataArray = dataArray
                Dim rowMin As Integer = dataArray.GetLowerBound(0)
                Dim rowMax As Integer = dataArray.GetUpperBound(0)
                Dim colMin As Integer = dataArray.GetLowerBound(1)
                Dim colMax As Integer = dataArray.GetUpperBound(1)
                For r As Integer = rowMin To rowMax
                    For c As Integer = colMin To colMax
                        ' Empty Excel cells come back as Nothing and get no Cell. For example,
                        ' values only in A1 and C2 yield cells (1,1) and (2,3).
                        If Not dataArray(r, c) Is Nothing Then
                            Dim cell As New Cell(result, r, c, dataArray(r, c))
                            result.Cells.Add(cell)
                        End If
                    Next
                Next

            End If
        End If

        Return result
    End Function

#End Region 'Methods

End Class
