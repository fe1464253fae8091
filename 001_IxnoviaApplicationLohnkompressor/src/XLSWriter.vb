' Exports per-period wage cells into a new Excel workbook saved next to the source workbook, with
' "_verdichtet" added to the file name. WriteCompressedValuesBack builds the target path, removes
' any existing file and ends running Excel instances, then calls WriteWageDataToWorkBook, which
' creates one sheet per date in ascending order. Before any sheet is written,
' TightenWageHeaderInfos renumbers the header columns consecutively. For each sheet,
' WriteWageHeaderColumnsInfos writes the headers into row 6 and GetDataArray builds the value
' block placed from A7.
Option Explicit On
Option Infer On

Imports System.IO
Imports System.Runtime.InteropServices
Imports ixnoviaUniversal
Imports excel = Microsoft.Office.Interop.Excel

Friend Class ExcelWriter

  Private _Base As Base
  Private ReadOnly Property Base As Base
    Get
      Return _Base
    End Get
  End Property
  Private _Messenger As Messenger
  Private ReadOnly Property Messenger As Messenger
    Get
      Return _Messenger
    End Get
  End Property

  Friend Sub New(ByVal baseInstance As Base)
    _Base = baseInstance
    _Messenger = baseInstance.Messenger
  End Sub

  ''' <summary>
  ''' Returns the saved path. On any error it ends Excel, deletes a partly written file and rethrows
  ''' as XLSWriteException carrying only the message.
  ''' </summary>
  Friend Function WriteCompressedValuesBack(ByVal cellLists As Dictionary(Of Date, List(Of Cell)), ByVal baseWorkSheet As WorkSheet) As String

    Dim result As String = ""
    Dim saveFileName As String = ""

    Try
      Me.Base.OnProcesProgress("Ausgabe der verdichteten Daten nach Excel ...")
      Dim savefd As Files.SplitFileNameResult = Files.SplitFileName(baseWorkSheet.WorkBook.FullFileName)
      saveFileName = savefd.Path & "\" & savefd.FileNameBody & "_verdichtet." & savefd.Extension

      If File.Exists(saveFileName) Then File.Delete(saveFileName)

      ' Excel instances of the user are also ended in Finally, so even after a successful save the
      ' returned path is the only result and wb is no longer usable.
      Universal.KillAllExcelInstances(My.User.Name)

      ' The Nothing argument has no effect, because the called function always creates its own
      ' Excel application and workbook.
      Dim wb As excel.Workbook = WriteWageDataToWorkBook(Nothing, cellLists, baseWorkSheet)

      wb.SaveAs(saveFileName)
      Base.Log.AddLogEntry(LogLevel.Information, "Daten wurden erfolgreich nach " & saveFileName & " exportiert.")
      Base.Log.AddLogEntry(LogLevel.Information, "Die Arbeitsmappe enthält " & wb.Worksheets.Count.ToString & " Arbeitsmappenblätter mit verdichteten Daten.")
      result = saveFileName
    Catch ex As Exception
      Universal.KillAllExcelInstances(My.User.Name)
      If File.Exists(saveFileName) Then File.Delete(saveFileName)
      Throw New XLSWriteException(ex.Message)
    Finally
      Universal.KillAllExcelInstances(My.User.Name)
    End Try

    Return result
  End Function

  Private Function WriteWageDataToWorkBook(ByVal excelWorkbook As excel.Workbook,
                                           ByVal cellLists As Dictionary(Of Date, List(Of Cell)),
                                           ByVal baseWorkSheet As WorkSheet) As excel.Workbook

    Dim wageWorkSheet As excel.Worksheet = Nothing
    ' Left at Date's default value, it marks cells without a period; such a sheet is named
    ' "Lohndaten" and gets no Zeitraum row.
    Dim defaultDate As Date

    Dim RESULT As excel.Workbook = New excel.Application().Workbooks.Add()

    Dim wageDates As List(Of Date) = (From c In cellLists Select c.Key).ToList
    wageDates.Sort()

    'Arbeitsblatt Lohndaten
    wageWorkSheet = RESULT.Worksheets(1)
    ' Sorting by source column keeps the source order when destination columns are assigned, e.g.
    ' source columns 3, 7 and 9 become 1, 2 and 3. The renumbering changes the
    ' WageHeaderColumnInfo objects owned by baseWorkSheet.
    Dim sortedWageHeaderColumnInfos As List(Of WageHeaderColumnInfo) = (From c In baseWorkSheet.WageHeaderColumnInfos Order By c.Column).ToList
    TightenWageHeaderInfos(sortedWageHeaderColumnInfos)

    For idx As Integer = 0 To wageDates.Count - 1
      Dim wageDate As Date = wageDates(idx)
      Dim msg As String = "Erzeuge Arbeitsblatt für Lohndaten Zeitraum " & Format(wageDate, "MM/yyyy")
      If wageDate = defaultDate Then
        msg = "Erzeuge Arbeitsblatt für Lohndaten ohne Zeitraum"
      End If
      Base.OnProcesProgress(msg)
      Threading.Thread.Sleep(500)

      Dim sheetName As String = "Lohndaten"
      If Not wageDate = defaultDate Then
        sheetName = Format(wageDate, "MM/yyyy")
      End If

      ' The first date reuses the new workbook's first sheet. Each later sheet is added after the
      ' previous one, so the sheet order follows the sorted dates.
      If idx > 0 Then
        wageWorkSheet.Activate()
        wageWorkSheet = RESULT.Worksheets.Add(Type.Missing, wageWorkSheet)
        wageWorkSheet.Name = sheetName
      End If

      wageWorkSheet.Name = sheetName

      If Not baseWorkSheet.MandateNo = 0 Then
        wageWorkSheet.Range("A2").FormulaR1C1 = "Mandanten-Nr."
        wageWorkSheet.Range("B2").FormulaR1C1 = baseWorkSheet.MandateNo.ToString
      End If
      If Not wageDate = defaultDate Then
        wageWorkSheet.Range("A4").FormulaR1C1 = "Zeitraum"
        wageWorkSheet.Range("B4").FormulaR1C1 = Format(wageDate, "dd.MM.yyyy")
      End If

      WriteWageHeaderColumnsInfos(wageWorkSheet, sortedWageHeaderColumnInfos)
      Dim vdata(,) As Object = GetDataArray(cellLists(wageDate), sortedWageHeaderColumnInfos)

      If Not vdata Is Nothing Then
        ' The block's top-left corner is A7, directly below the header row 6. Its size is taken
        ' from the array's upper bounds.
        wageWorkSheet.Range("A7").Resize(vdata.GetUpperBound(0), vdata.GetUpperBound(1)).Value = vdata
      End If

    Next

    Return RESULT
  End Function

  Private Sub TightenWageHeaderInfos(ByVal wageHeaderColumnInfos As List(Of WageHeaderColumnInfo))
    Dim nextColumn As Integer = 0

    For Each whc As WageHeaderColumnInfo In wageHeaderColumnInfos
      nextColumn += 1
      whc.DestinationColumn = nextColumn
    Next
  End Sub

  Private Sub WriteWageHeaderColumnsInfos(ByVal targetSheet As excel.Worksheet, ByVal wageHeaderColumnInfos As List(Of WageHeaderColumnInfo))
    For Each whc As WageHeaderColumnInfo In wageHeaderColumnInfos
      targetSheet.Cells(6, whc.DestinationColumn).FormulaR1C1 = whc.OriginalCellValue
    Next
  End Sub

  Private Function GetDataArray(ByVal cells As List(Of Cell), ByVal wageHeaderColumnInfos As List(Of WageHeaderColumnInfo)) As Object(,)


    Dim vdata(,) As Object = Nothing
    ' Holds the source column of the PersonalNo header. The sheet's SourceInfo is written one
    ' column to the right of it, so this lookup needs a PersonalNo header whenever rows exist.
    Dim cellColumn As Integer = -1
    Dim validColumns As New List(Of Integer)
    Dim maxColDestination As Integer = 0
    Dim columnTranslation As New Dictionary(Of Integer, Integer)
    For Each ch As WageHeaderColumnInfo In wageHeaderColumnInfos
      If ch.WageFieldType = WageFieldType.PersonalNo Then
        cellColumn = ch.Column
      End If
      ' Maps a source column to a zero-based array column, e.g. destination column 3 becomes index
      ' 2.
      columnTranslation.Add(ch.Column, ch.DestinationColumn - 1)
      validColumns.Add(ch.Column)
      maxColDestination = If(maxColDestination < ch.DestinationColumn, ch.DestinationColumn, maxColDestination)
    Next

    ' Keeps only non-null cells in header columns, then groups them by row number in ascending
    ' order.
    Dim wc = (From c In cells Where Not c.value Is Nothing AndAlso validColumns.Contains(c.Column))
    Dim x = (From c In wc Group By rowNo = c.Row Into AllRowCells = Group Order By rowNo)

    If Not x Is Nothing AndAlso x.Count > 0 Then
      Dim worksheets = (From c In cells Select c.WorkSheet Distinct).ToList
      ' Reserves one row per row group, two rows per distinct source worksheet (a blank row and a
      ' SourceInfo row) and one spare row.
      ReDim vdata(x.Count + worksheets.Count * 2 + 1, maxColDestination)
      Dim vdRow As Integer = -1
      Dim wsh As WorkSheet = Nothing
      For Each cr In x
        If Not cr Is Nothing AndAlso Not cr.AllRowCells Is Nothing AndAlso cr.AllRowCells.Any() Then
          Dim wsnew As WorkSheet = cr.AllRowCells(0).WorkSheet
          ' On the first group, vdRow goes from -1 to 1: row 0 stays blank, SourceInfo goes into
          ' row 1 and the data starts at row 2.
          If wsh Is Nothing OrElse Not wsnew.Equals(wsh) Then
            vdRow += 1
            vdRow += 1
            vdata(vdRow, columnTranslation(cellColumn) + 1) = wsnew.SourceInfo
            wsh = wsnew
          End If
          vdRow += 1
          For Each rowCell As Cell In cr.AllRowCells
            vdata(vdRow, columnTranslation(rowCell.Column)) = rowCell.value
          Next
        End If
      Next
    End If
    Return vdata
  End Function

End Class

''' <summary>
''' XLSTerminationException, XLSReadException and XLSWriteException only pass their message to
''' ApplicationException.
''' </summary>
Friend Class XLSTerminationException
  Inherits ApplicationException
  Friend Sub New(ByVal Message As String)
    MyBase.New(Message)
  End Sub
End Class

Friend Class XLSReadException
  Inherits ApplicationException
  Friend Sub New(ByVal Message As String)
    MyBase.New(Message)
  End Sub
End Class

Friend Class XLSWriteException
  Inherits ApplicationException
  Friend Sub New(ByVal Message As String)
    MyBase.New(Message)
  End Sub
End Class
