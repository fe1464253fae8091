' Merges payroll worksheets from Excel workbooks into one base worksheet and writes the result
' back, split into one group per month. GetWageWorkSheets first reads a chosen workbook through
' Excel interop and keeps the sheets whose header row holds a personal-number column and at least
' one bracketed wage-type token. CompressWorkSheets then takes one of those sheets as the base. It
' reads every other Excel file in the same folder and filters their sheets in two passes: first by
' wage tokens and client number, then by calendar or period. It appends the matching columns of
' the accepted sheets as new rows to the base cell list, groups the rows by performance month,
' fills in missing names and hands the groups to ExcelWriter. Both entry points clear the shared
' log table first, and SetWageHeaderColumnInfo must have run on a sheet before the compression
' steps read its header infos, data rows and flags.
Imports ixnoviaUniversal

Partial Class Base

#Region " Events, delegates, und property Variablen ... "

    ''' <summary>
    ''' Raised through OnProcesProgress with a text for the user; the longer loops raise it once per
    ''' file or per sheet, so a listener can show where the run currently is.
    ''' </summary>
    Friend Event ProcessProgress(ByVal message As String)

#End Region

    ''' <summary>
    ''' Builds the dataset before anything else, so that DataBaseVersion and the log table exist,
    ''' and then loads the message file from the application directory. A missing file or any error
    ''' while loading stops construction with an ApplicationException that carries either the path
    ''' or the inner message text.
    ''' </summary>
    Friend Sub New()

        'Datenbank erstellen
        CreateDataBase()

        'Laden der Meldungen ...
        Dim msgFile As String = My.Application.Info.DirectoryPath & "\" & MessagesFileName
        If Not System.IO.File.Exists(msgFile) Then Throw New ApplicationException("Meldungsdatei" & vbNewLine & msgFile & vbNewLine & " nicht gefunden.")
        Try
            Messenger.LoadMessageFile(msgFile)
        Catch ex As Exception
            Throw New ApplicationException("Unerwarteter Ausnahmefehler beim Laden der Meldungsdatenbank." & vbNewLine & "Details:" & vbNewLine & ex.Message)
        End Try

    End Sub

#Region " Klassen-Variable ... "

    ''' <summary>
    ''' CreateDataBase writes this value into the version table, so DataBaseVersion reports it for
    ''' every newly constructed instance.
    ''' </summary>
    Private Const RequiredDataBaseVersion As String = "19.7.1"
    Private Const MessagesFileName As String = "LohnkompressorMsgs.xml"

    ''' <summary>
    ''' Starts at -1 so that the first GetNextObjectID call returns 0.
    ''' </summary>
    Private _CurrentObjectID As Integer = -1

    Private _DataSet As BaseDataSet
    ''' <summary>
    ''' Uses the file dialog filter format: a label, a bar, then patterns separated by semicolons.
    ''' </summary>
    Private _ExcelFilesFilter As String = "Excel-Dateien|*.xlsx;*.xls"
    ''' <summary>
    ''' These initializers pass Me and run before the constructor body, so at the moment the reader,
    ''' writer and log are created, _DataSet is still Nothing.
    ''' </summary>
    Private _ExcelReader As New ExcelReader(Me)
    Private _ExcelWriter As New ExcelWriter(Me)
    Private _Log As New Log(Me)
    Private _Messenger As New ixnoviaUniversal.Messenger
    Private _SerialNo As String = "023065"
    Private _ProgramVersion As String = My.Application.Info.Version.ToString
    Private _ReleaseInfo As String = ""

#End Region

#Region " Klassen-Getter und -Setter ... "

    Private Property CurrentObjectID As Integer
        Get
            Return _CurrentObjectID
        End Get
        Set(ByVal value As Integer)
            _CurrentObjectID = value
        End Set
    End Property

    Friend ReadOnly Property DataSet() As BaseDataSet
        Get
            Return _DataSet
        End Get
    End Property

    Friend ReadOnly Property ExcelFilesFilter() As String
        Get
            Return _ExcelFilesFilter
        End Get
    End Property

    Friend ReadOnly Property ExcelReader() As ExcelReader
        Get
            Return _ExcelReader
        End Get
    End Property

    Friend ReadOnly Property ExcelWriter() As ExcelWriter
        Get
            Return _ExcelWriter
        End Get
    End Property

    Friend ReadOnly Property Log() As Log
        Get
            Return _Log
        End Get
    End Property

    Friend ReadOnly Property Messenger() As ixnoviaUniversal.Messenger
        Get
            Return _Messenger
        End Get
    End Property

#End Region

#Region " Funktionen und Prozeduren  ... "

    ''' <summary>
    ''' Replaces the dataset with a new one and inserts a single version row. AcceptChanges marks
    ''' that row as unchanged. DataBaseVersion reads row 0, so this must run before that property is
    ''' read.
    ''' </summary>
    Private Sub CreateDataBase()
        _DataSet = New BaseDataSet
        With DataSet.tabDataBaseVersion
            Dim versionRow As BaseDataSet.tabDataBaseVersionRow = .NewtabDataBaseVersionRow
            versionRow.Version = RequiredDataBaseVersion
            .AddtabDataBaseVersionRow(versionRow)
            versionRow.AcceptChanges()
        End With
    End Sub

    ''' <summary>
    ''' Lists only the files directly inside importPath, without subfolders. It keeps a file when
    ''' its lowercased extension is xls or xlsx and its lowercased name body does not contain
    ''' 'verdichtet'. For example, 'Lohn.XLSX' is kept, while 'lohn_verdichtet.xlsx' and 'notes.csv'
    ''' are not. The base workbook sits in the same folder and is returned too; pass 1 of
    ''' SetCompressableWorkSheets later skips the base sheet by matching file and sheet name.
    ''' </summary>
    Private Function GetExcelFiles(ByVal importPath As String) As Generic.List(Of String)
        Dim ffiles As New Generic.List(Of String)
        Dim allFiles As String() = System.IO.Directory.GetFiles(importPath)
        Dim fileExtensions As String() = {"xls", "xlsx"}
        If allFiles IsNot Nothing AndAlso allFiles.Length > 0 Then
            For Each fullFilePath As String In allFiles
                Dim filePath As Files.SplitFileNameResult = Files.SplitFileName(fullFilePath)
                If fileExtensions.Contains(filePath.Extension.ToLower) AndAlso Not filePath.FileNameBody.ToLower.Contains("verdichtet") Then
                    ffiles.Add(fullFilePath)
                End If
            Next
        End If
        Return ffiles
    End Function

    ''' <summary>
    ''' Returns True for any non-null value whose trimmed text is neither empty nor exactly '0'. It
    ''' does not check for digits, so '00' or 'x1' also pass. ReworkWorkSheet and CompressCells use
    ''' it to decide which rows count as person rows.
    ''' </summary>
    Private Function HasPossiblePersonalNumber(ByVal value As Object) As Boolean
        Dim result As Boolean = False
        If value IsNot Nothing Then
            Dim tValue As String = value.ToString.Trim
            If tValue.Length > 0 AndAlso tValue <> "0" Then result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Turns a calendar cell into a full date, taking the missing month and year from the sheet
    ''' period. The text first loses ' 00:00:00' and all spaces, then is split on dots with empty
    ''' parts dropped. One part is read as the day, so '5' with month 3 becomes '5.3.' plus the
    ''' year. Two parts are read as day and month, and the year is added. Three parts are parsed as
    ''' they stand. Parsing uses Date.TryParse with the current culture. Nothing, empty text, more
    ''' than three parts or a failed parse all return the default Date, which callers treat as 'no
    ''' date'.
    ''' </summary>
    Private Function GetPerformanceDate(ByVal periodMonth As Integer, ByVal periodYear As Integer, ByVal value As Object) As Date
        Dim result As Date
        Dim defaultDate As Date
        Dim strValue As String = ""
        ' Here cancel means 'go on': it turns False when there is nothing to parse.
        Dim cancel As Boolean = True
        If value Is Nothing Then cancel = False
        If cancel Then
            strValue = value.ToString.Replace(" 00:00:00", "")
            strValue = strValue.Replace(" ", "")
        End If
        If strValue.Length = 0 Then cancel = False
        If cancel Then
            Dim splitStr As String() = strValue.Split({"."}, StringSplitOptions.RemoveEmptyEntries)
            Dim parsed As Boolean = False
            Select Case splitStr.Length
                Case 1
                    parsed = Date.TryParse(splitStr(0) & "." & periodMonth.ToString & "." & periodYear.ToString, result)
                Case 2 : parsed = Date.TryParse(splitStr(0) & "." & splitStr(1) & "." & periodYear.ToString, result)
                Case 3 : parsed = Date.TryParse(strValue, result)
            End Select
            If parsed = False Then result = defaultDate
        End If
        Return result
    End Function

#Region " Allgemeine Hilfsfunktionen ... "

    ''' <summary>
    ''' Raises the counter and returns it, so the IDs run 0, 1, 2 and so on for each Base instance.
    ''' </summary>
    Friend Function GetNextObjectID() As Integer
        CurrentObjectID = CurrentObjectID + 1
        Return CurrentObjectID
    End Function

    ''' <summary>
    ''' Copies value one character at a time and drops every character found in invalidChars, after
    ''' lowercasing it if setToLower is True. For example, with setToLower True and the list of
    ''' space, dot and dash, 'Pers.-Nr.' becomes 'persnr'. An empty value returns an empty string.
    ''' The header searches compare these results with fixed keywords.
    ''' </summary>
    Friend Function FitCellValue(ByVal setToLower As Boolean, ByVal value As String, ByVal invalidChars As List(Of String)) As String
        Dim result As String = ""
        If value.Length > 0 Then
            If setToLower Then value = value.ToLower
            For n As Integer = 0 To value.Length - 1
                Dim str As String = value.Substring(n, 1)
                If Not invalidChars.Contains(str) Then
                    result &= str
                End If
            Next
        End If
        Return result
    End Function

#End Region

#Region " Hier beginnt die ED-Verdichtung ... "

    ''' <summary>
    ''' Runs the whole compression for a base sheet that GetWageWorkSheets has already analysed. It
    ''' returns what ExcelWriter.WriteCompressedValuesBack returns, or an empty string when nothing
    ''' is written. The local flag cancel stays True while the run may continue; each stage that
    ''' finds nothing usable sets it to False and logs why, and the later stages check it. The list
    ''' filteredCells is shared: CompressCells appends the rows of every source sheet to it, and
    ''' SplitCells, SetCoworkerNames and the writer all work on the grown list.
    ''' </summary>
    Friend Function CompressWorkSheets(baseWorkSheet As WorkSheet) As String

        'Sichern des Dateinamens
        Dim newFileName As String = ""

        'Trace
        Dim cancel As Boolean = True

        'Liste der zu verdichtenden Arbeitsblätter (Sofern die Datei mehrere Tabellenblätter mit Namen Lohntabelle enth.)
        Dim compressableWorkSheets As Generic.List(Of WorkSheet) = Nothing
        Dim filteredCells As List(Of Cell) = Nothing

        'Stornierungskennzeichen auf Falsch ... , keine Zellen enhalten in Tabelle
        Dim isEmptyFile As Boolean = False

        'Log leeren ...
        With DataSet.tabLog
            ' Empties the log table and accepts the change, so the log shows only entries from
            ' this run.
            .Clear()
            .AcceptChanges()
        End With

        'Sammeln der Lohndaten aus den zu verdichtenden Tabellen und der zu schreibenden Basistabelle
        Dim compressableWorks As List(Of WorkSheet) = GetCompressableWorkSheets(baseWorkSheet)

        'Geladene Zeilendaten abrufen ...
        filteredCells = baseWorkSheet.Cells.Where(Function(c As Cell) c.Row >= baseWorkSheet.DataStartRow).ToList

        'Logprotokoll allgemein erstellen ...
        If compressableWorks Is Nothing OrElse Not compressableWorks.Any Then
            ' A missing or empty sheet list means there is nothing to merge, so the compression
            ' and write stages below are skipped. GetCompressableWorkSheets has already thrown
            ' XLSReadException if a file could not be read.
            isEmptyFile = True
            cancel = False
        End If
        If cancel Then SetCompressableWorkSheetsLogInfo(compressableWorks, baseWorkSheet)

        'Liste der aufzufüllenden Tabellenblätter ermitteln ...
        If cancel Then
            ' The base sheet is excluded through IsBaseWorkSheet, and only sheets that passed both
            ' filter passes remain.
            compressableWorkSheets = compressableWorks.Where(Function(w As WorkSheet) w.IsWorkable = True AndAlso w.IsBaseWorkSheet = False).ToList
            If Not compressableWorkSheets.Any Then
                Log.AddLogEntry(LogLevel.Failure, "Es wurden keine Arbeitblätter gefunden, die verdichtet werden können")
                cancel = False
            End If
        End If

        'Alle zu übernehmenden Daten in Dict kopieren ...
        Dim dateRangeSplittedCells As Dictionary(Of Date, List(Of Cell)) = Nothing

        If cancel Then

            ' Only base cells at or below DataStartRow take part, so header rows are never copied
            ' or split.
            filteredCells = baseWorkSheet.Cells.Where(Function(c As Cell) c.Row >= baseWorkSheet.DataStartRow).ToList

            'Now ... übernahme der Daten aus allen verdichtungsfähigen Tabellenblätter in die Basis-Tabelle ...
            Dim allCompressedCells As Integer = 0

            For Each compressableWorkSheet As WorkSheet In compressableWorkSheets

                OnProcesProgress("Verdichte " & compressableWorkSheet.WorkBook.FullFileName & ", Tabelle " & compressableWorkSheet.Name)

                'Zuordnung der Zielspalte mit der jeweiligen Ursprungsspalte
                Dim columnMapping As List(Of Tuple(Of Integer, Integer)) = GetCompressionColumnMapping(baseWorkSheet, compressableWorkSheet)

                'Kennzeichen, ob nichts übernommen wurde ...
                Dim decisive As String = "Arbeitsmappendatei :" & compressableWorkSheet.WorkBook.FullFileName & vbNewLine & "Arbeitsblatt " & compressableWorkSheet.Name
                ' Pairs each source column with the base column that has the same field type and
                ' the same normalized header key. An empty mapping means no base header occurs in
                ' this source sheet, so the sheet is skipped with a warning and adds nothing.
                If columnMapping IsNot Nothing AndAlso Not columnMapping.Any Then
                    Log.AddLogEntry(LogLevel.Warning, decisive & vbNewLine & "Keiner der Lohnartenkenner ist in der Basistabelle enthalten. Die Tabelle wurde nicht verarbeitet!")
                Else

                    'Zuordnung aller Zellen die zu einer Zeile gehören ...
                    Dim compressableCells As Integer = CompressCells(filteredCells, compressableWorkSheet, baseWorkSheet, columnMapping)

                    ' CompressCells has appended one new row to filteredCells for each source row
                    ' with a valid personal number; zero copied values only produces a warning,
                    ' and the run goes on.
                    If compressableCells = 0 Then
                        Log.AddLogEntry(LogLevel.Warning, decisive & vbNewLine & "Aus dem Arbeitsblatt wurden keine Lohndaten in das Basisarbeitsblatt übernommen! Die Tabelle wurde nicht verarbeitet!")
                    End If

                    allCompressedCells += compressableCells

                End If
            Next

            'Tracing ...
            If allCompressedCells > 0 Then
                Log.AddLogEntry(LogLevel.Information, "Insgesamt wurden " & allCompressedCells.ToString & " Werte in das Basisarbeitsblatt übernommen!")
            Else
                ' The run only reaches the writing step if at least one value was copied from some
                ' source sheet; otherwise it stops here with a failure entry.
                cancel = False
                Log.AddLogEntry(LogLevel.Failure, "Aus keinem der zu verdichtenden Arbeitblätter wurden Lohndaten in das  Basisarbeitsblatt übernommen! Kompression abgebrochen!")
            End If
        End If

        'Auftrennung / Gruppierung gemäß Periode ....................
        dateRangeSplittedCells = Nothing
        ' The period split runs whenever base cells exist, even after an earlier stage has stopped
        ' the run, so the cutoff check below can still log.
        If filteredCells IsNot Nothing AndAlso filteredCells.Any Then
            dateRangeSplittedCells = SplitCells(baseWorkSheet, filteredCells)

            'Prüfung auf falsche Periodendaten aus Dateien ....
            If dateRangeSplittedCells IsNot Nothing AndAlso dateRangeSplittedCells.Any Then
                ' Keys are the first days of months, so every month up to the one that contains
                ' the cutoff passes, and any later month stops the run before writing.
                ' Convert.ToDateTime parses the cutoff text with the current culture.
                If dateRangeSplittedCells.Where(Function(l As KeyValuePair(Of Date, List(Of Cell))) Date.Compare(l.Key.Date, Convert.ToDateTime("31.03.2024")) >= 0).Any Then
                    cancel = False
                    Log.AddLogEntry(LogLevel.Failure, "Lohndatenkomprimierung nur bis einschließlich 31.03.2024!")
                End If
            End If

            'Schreiben und Logging
            If cancel Then
                If isEmptyFile AndAlso dateRangeSplittedCells?.Count > 1 Then
                    Log.AddLogEntry(LogLevel.Warning, "Es wurden keine Arbeitblätter gefunden, die verdichtet werden können.")
                    Log.AddLogEntry(LogLevel.Information, "Die Basistabelle wurde jedoch in " & dateRangeSplittedCells.Count.ToString & " Tabellenblätter mit unterschiedlichen Perioden unterteilt.")
                End If
                If isEmptyFile AndAlso dateRangeSplittedCells.Count = 1 Then
                    Log.AddLogEntry(LogLevel.Failure, "Es wurden keine Arbeitblätter gefunden, die verdichtet werden können.")
                End If
                ' Fills names into the period groups before writing. It uses the full
                ' filteredCells list, so a name found in one period can fill a row in another.
                SetCoworkerNames(baseWorkSheet, filteredCells, dateRangeSplittedCells)
                newFileName = ExcelWriter.WriteCompressedValuesBack(dateRangeSplittedCells, baseWorkSheet)
            End If
        End If

        OnProcesProgress("Verdichtung abgeschlossen.")
        System.Threading.Thread.Sleep(1000)

        Return newFileName

    End Function

    ''' <summary>
    ''' Groups the merged cells into lists keyed by the first day of their month. The base period
    ''' always gets a list: its key is the first of the sheet's month, or the default Date when the
    ''' sheet has no period info. Rows with no usable performance date go into that list. Rows are
    ''' handled in row order. In calendar sheets, each row's date cell sets the current date, and a
    ''' row without a date cell keeps the date of the row before it. For example, a row dated the
    ''' 17th of month 2 lands under the 1st of month 2.
    ''' </summary>
    Private Function SplitCells(baseWorkSheet As WorkSheet, compressedCells As List(Of Cell)) As Dictionary(Of Date, List(Of Cell))

        'Init
        Dim result As New Dictionary(Of Date, List(Of Cell))
        Dim performanceDateColumn As Integer = -1

        'Basisleistungsdatum holen ...
        Dim baseDate As Date = Nothing
        ' Without period info, baseDate stays the default Date, which is also the value of
        ' emptyDate, so undated rows and the base period share one key.
        If baseWorkSheet.HasPeriodInfo Then baseDate = New Date(baseWorkSheet.Year, baseWorkSheet.Month, 1)

        'Zeilen ohne Leistungsdatum gehören zur Basisperiode ...
        Dim emptyDate As Date = Nothing
        Dim baseCells As New List(Of Cell)
        result.Add(baseDate, baseCells)

        'Spaltnummer der Leistungsdaten nur einmalig ermitteln ...
        If baseWorkSheet.HasCalendarium Then
            ' .First cannot come up empty here, because HasCalendarium is set from the presence of
            ' a PerformanceDate header info.
            performanceDateColumn = baseWorkSheet.WageHeaderColumnInfos.Where(Function(w As WageHeaderColumnInfo) w.WageFieldType = WageFieldType.PerformanceDate).Select(Function(w As WageHeaderColumnInfo) w.Column).First
        End If

        'Nach Zeilen gruppieren ....
        Dim rowGroupedCells = From c As Cell In compressedCells
                              Group By sourceSheet = c.WorkSheet, rowNo = c.Row Into AllRowCells = Group
                              Order By rowNo

        ' Appended rows were numbered after the base rows, so ordering by row number puts the base
        ' rows first and then each source sheet's rows in the order they were appended.
        Dim lastDate As Date = Nothing
        For Each rowGrp In rowGroupedCells

            'Default-Leistungsdatum ermitteln ...
            If performanceDateColumn <> -1 Then

                Dim performanceDate As Object = rowGrp.AllRowCells.Where(Function(c As Cell) c.Column = performanceDateColumn).Select(Function(c As Cell) c.value).FirstOrDefault
                ' A date cell that does not parse gives the default Date, which sends the row to
                ' the base period's list.
                If performanceDate IsNot Nothing Then lastDate = GetPerformanceDate(baseWorkSheet.Month, baseWorkSheet.Year, performanceDate)

            End If

            'Jetzt wird die Zeile in die zugehörige Tabellengruppe einsortiert ...
            If Date.Compare(lastDate, emptyDate) = 0 Then

                baseCells.AddRange(rowGrp.AllRowCells)

            Else

                'Schaun ob Monat schon existiert
                Dim targetCells As List(Of Cell) = Nothing
                Dim targetDate As New Date(lastDate.Year, lastDate.Month, 1)
                ' TryGetValue reuses an existing month list, including the base period's list when
                ' the month is the sheet's own month.
                If Not result.TryGetValue(targetDate, targetCells) Then

                    'Monat-Liste anlegen
                    targetCells = New List(Of Cell)

                    'Zugefügt hinzufügen ...
                    result.Add(targetDate, targetCells)

                End If

                'Zeile und Zellen übernehmen ...
                targetCells.AddRange(rowGrp.AllRowCells)

            End If

        Next

        'Leere Punkte bereinigen (Abzüge, Beschriftungen  .... )
        Dim result2 As New Dictionary(Of Date, List(Of Cell))
        ' A period is kept only if it has at least one non-blank value whose text contains neither
        ' 'Quelle:' nor 'Arbeitsblatt'. A kept period then holds only its non-blank cells, with
        ' such labels included. Periods made only of empty cells or labels are dropped, so the
        ' returned dictionary may lack even the base period.
        If result IsNot Nothing AndAlso result.Any Then

            'Prüf und Checkfunktion ... , nur wirklich weiterverarbeitbare in Result2 aufnehmen 
            For Each partDate In result.Keys
                Dim period As List(Of Cell) = result(partDate)
                Dim dataColumns As List(Of Cell) = period.Where(Function(c As Cell) c.value IsNot Nothing AndAlso c.value.ToString.Trim.Length > 0 AndAlso Not c.value.ToString.Contains("Quelle:") AndAlso Not c.value.ToString.Contains("Arbeitsblatt")).ToList
                If dataColumns IsNot Nothing AndAlso dataColumns.Any Then
                    dataColumns = result(partDate).Where(Function(c As Cell) c.value IsNot Nothing AndAlso c.value.ToString.Trim.Length > 0).ToList
                    result2.Add(partDate, dataColumns)
                End If
            Next

        End If

        'Fertig...
        Return result2

    End Function
    ''' <summary>
    ''' Writes the overview block of the log. It records the base workbook and sheet, then the
    ''' workable sheets grouped by workbook with a count, then the rejected sheets with the reason
    ''' stored in each one's IsNotWorkableMessage. The base sheet is not in workSheets, so the first
    ''' count covers source sheets only and the message names the base sheet separately. It only
    ''' writes log entries and changes no sheet.
    ''' </summary>
    Private Sub SetCompressableWorkSheetsLogInfo(ByVal workSheets As List(Of WorkSheet), ByVal baseWorkSheet As WorkSheet)

        Log.AddLogEntry(LogLevel.Information, "Allgemeine Informationen zur Verdichtung.")

        Log.AddLogEntry(LogLevel.Information, "Die Verdichtung erfolgt auf Basis der Excel-Arbeitsmappe " & baseWorkSheet.WorkBook.FullFileName & vbNewLine & "Arbeitsblatt:   " & baseWorkSheet.Name)

        'Verdichtete Excel-Arbeitsmappen und Tabellenblätter loggen ...
        Log.AddLogEntry(LogLevel.EmptyLine, "")
        Log.AddLogEntry(LogLevel.Information, "Tabellen, die in die Verdichtung einfließen:")
        Dim compressedGrouped = From w As WorkSheet In workSheets
                                Where w.IsWorkable = True
                                Group By WorkBook = w.WorkBook Into workablebook = Group

        Dim compressedCount As Integer = 0
        ' Zero groups here means the filters rejected every sheet that was found.
        If compressedGrouped.Count = 0 Then
            Log.AddLogEntry(LogLevel.Failure, "Es wurden keinerlei zu verdichtende Lohndaten gefunden!")
        Else
            For Each compressedWorkSheet In compressedGrouped
                Log.AddLogEntry(LogLevel.Information, "Aus Arbeitsmappendatei: " & compressedWorkSheet.WorkBook.FullFileName)
                For Each workSheet As WorkSheet In compressedWorkSheet.workablebook
                    Log.AddLogEntry(LogLevel.Information, "Tabellenblatt: " & workSheet.Name)
                    compressedCount += 1
                Next
            Next
            Log.AddLogEntry(LogLevel.Information, "Insgesamt werden " & compressedCount.ToString & " Tabellenblätter sowie das Basisarbeitsblatt verdichtet.")
        End If

        'Nicht verdichtbare Excel-Arbeitsmappen und Tabellenblätter loggen ...
        Dim notCompressedGrouped = From w As WorkSheet In workSheets
                                   Where w.IsWorkable = False
                                   Group By WorkBook = w.WorkBook Into notWorkablebook = Group
        If notCompressedGrouped IsNot Nothing AndAlso notCompressedGrouped.Count > 0 Then

            ' The counter is reused to count the rejected sheets.
            compressedCount = 0
            Log.AddLogEntry(LogLevel.Information, "Tabellen die in NICHT die Verdichtung einfließen:")
            For Each compressedWorkSheet In notCompressedGrouped
                Log.AddLogEntry(LogLevel.Information, "Aus Arbeitsmappendatei: " & compressedWorkSheet.WorkBook.FullFileName)
                For Each workSheet As WorkSheet In compressedWorkSheet.notWorkablebook
                    Log.AddLogEntry(LogLevel.Information, "Tabellenblatt: " & workSheet.Name & vbNewLine & workSheet.IsNotWorkableMessage)
                    compressedCount += 1
                Next
            Next
            Log.AddLogEntry(LogLevel.Information, "Insgesamt werden " & compressedCount.ToString & " Tabellenblätter NICHT verdichtet.")

        End If

    End Sub

    ''' <summary>
    ''' Copies the mapped columns of each valid source row into a new full-width row appended to
    ''' destCells, and returns the number of values copied. destCells is the caller's list, so each
    ''' call extends it and the next sheet's rows start after this sheet's rows. New row numbers
    ''' start two past the current maximum: if the rows end at 40, newRowNo becomes 41 and is raised
    ''' to 42 before the first new row. Looking up the personal-number column with .First expects a
    ''' PersonalNo header info, which every workable sheet has, because SetWageHeaderColumnInfo only
    ''' succeeds after finding one.
    ''' </summary>
    Private Function CompressCells(ByVal destCells As List(Of Cell), ByVal compressableWorkSheet As WorkSheet, ByVal baseWorkSheet As WorkSheet, ByVal mappings As List(Of Tuple(Of Integer, Integer))) As Integer
        Dim compressableCells As Integer = 0
        ' Each new row gets as many cells as the base sheet has columns, so every mapped base
        ' column (Item2) must lie between 1 and that count for the lookup below to find its cell.
        Dim totalNeededColumns As Integer = baseWorkSheet.Columns
        Dim location As String = "Arbeitsmappe " & compressableWorkSheet.WorkBook.FullFileName & vbNewLine & "Arbeitsblatt " & compressableWorkSheet.Name

        'Ermitteln der letzten Zeile der Personenzeilen der bereits kopierten Zellen ...
        Dim lastWorkingRow As Integer = 0
        If destCells.Count > 0 Then
            lastWorkingRow = destCells.Max(Function(cell As Cell) cell.Row)
        End If
        Dim newRowNo As Integer = lastWorkingRow + 1

        'Übernahme des Rumpfes der Personal-Nr. Zelle der sourceZellen
        Dim personalColumn As Integer = compressableWorkSheet.WageHeaderColumnInfos.Where(Function(w As WageHeaderColumnInfo) w.WageFieldType = WageFieldType.PersonalNo).Select(Function(w As WageHeaderColumnInfo) w.Column).First

        'Überspringen, wenn eine Entlohnungs-Zeile nicht eine Personal-Nr. hat ...
        For sourceRow As Integer = compressableWorkSheet.DataStartRow To compressableWorkSheet.DataEndRow

            Dim personalNoDesc As String = location & ", Zeile " & sourceRow.ToString
            ' Rows that ReworkWorkSheet removed have no cells and are skipped by the check below.
            Dim sourceRowCells = compressableWorkSheet.Cells.Where(Function(c As Cell) c.Row = sourceRow).ToList
            If sourceRowCells IsNot Nothing AndAlso sourceRowCells.Any Then

                'Testen ob die Zeile eine Personal-Nr enthält ... , ansonsten verwerfen und auch NEIN notieren
                Dim sourcePersonalCell As Cell = sourceRowCells.Where(Function(c As Cell) c.Column = personalColumn).First
                ' ReworkWorkSheet kept only rows that have a personal-number cell, which the
                ' .First above relies on. A blank personal number skips the row without a log
                ' entry; a non-blank one rejected by HasPossiblePersonalNumber, such as '0', is
                ' skipped with a warning.
                If sourcePersonalCell.value IsNot Nothing AndAlso sourcePersonalCell.value.ToString.Trim.Length <> 0 Then

                    'Testen ob eine Personalnummer enthalten ist, wenn nicht, nicht verarbeiten und loggen !
                    If Not HasPossiblePersonalNumber(sourcePersonalCell.value) Then
                        Log.AddLogEntry(LogLevel.Warning, personalNoDesc & vbNewLine & ": Personal-Nummer ungültig. Die Werte dieser Zeile werden nicht übernommen!")
                    Else

                        newRowNo += 1

                        ' The new cells belong to the source sheet, which SplitCells uses as part
                        ' of its row grouping.
                        Dim newEmptyCells As List(Of Cell) = GetEmptyRow(compressableWorkSheet, newRowNo, totalNeededColumns)
                        destCells.AddRange(newEmptyCells)

                        For Each columnMapping As Tuple(Of Integer, Integer) In mappings
                            Dim sourceDataCell As Cell = sourceRowCells.Where(Function(c As Cell) c.Column = columnMapping.Item1).FirstOrDefault
                            If sourceDataCell IsNot Nothing AndAlso sourceDataCell.value IsNot Nothing Then
                                ' Only non-null source values are copied and counted. The rest of
                                ' the new row stays Nothing and is removed later by the cleanup in
                                ' SplitCells.
                                newEmptyCells.Where(Function(c As Cell) c.Column = columnMapping.Item2).First.value = sourceDataCell.value
                                compressableCells += 1
                            End If
                        Next
                    End If
                End If
            End If
        Next
        Return compressableCells
    End Function
    ''' <summary>
    ''' Creates cells for columns 1 to neededColumns of one row, all with the value Nothing; a count
    ''' of zero or less gives an empty list.
    ''' </summary>
    Friend Function GetEmptyRow(ByVal workSheet As WorkSheet, ByVal row As Integer, ByVal neededColumns As Integer) As List(Of Cell)
        Dim result As New List(Of Cell)
        For n As Integer = 1 To neededColumns
            Dim cell As New Cell(workSheet, row, n, Nothing)
            result.Add(cell)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Builds pairs of (source column, base column). For each base header info, it takes the first
    ''' source info with the same field type and the same CompressionCompareCellValue. Fixed fields
    ''' carry an empty key, so they match by type alone; wage tokens match by their normalized text.
    ''' For example, base PersonalNo in column 1 and '[LA 100]' in column 5, with source PersonalNo
    ''' in column 2 and '[la100]' in column 7, give the pairs (2,1) and (7,5). Source columns
    ''' without a base partner are ignored.
    ''' </summary>
    Private Function GetCompressionColumnMapping(ByVal baseWorkSheet As WorkSheet, ByVal compressableWorkSheet As WorkSheet) As List(Of Tuple(Of Integer, Integer))
        Dim mappings As New List(Of Tuple(Of Integer, Integer))
        Dim invalidChars As New Generic.List(Of String)
        invalidChars.Add(vbCr)
        invalidChars.Add(vbLf)
        invalidChars.Add(vbCrLf)
        Dim trace As String = ""
        For Each baseWage As WageHeaderColumnInfo In baseWorkSheet.WageHeaderColumnInfos
            Dim matchWage As WageHeaderColumnInfo = compressableWorkSheet.WageHeaderColumnInfos.Where(Function(w As WageHeaderColumnInfo) w.WageFieldType = baseWage.WageFieldType AndAlso w.CompressionCompareCellValue = baseWage.CompressionCompareCellValue).FirstOrDefault
            If matchWage IsNot Nothing Then
                Dim mapping As New Tuple(Of Integer, Integer)(matchWage.Column, baseWage.Column)
                mappings.Add(mapping)
            End If
            ' Base headers that have no partner are collected with their original text, line
            ' breaks removed, into a single warning for this source sheet.
            If matchWage Is Nothing Then
                If trace.Length > 0 Then trace &= vbNewLine
                trace &= FitCellValue(False, baseWage.OriginalCellValue.ToString, invalidChars)
            End If
        Next
        If trace.Length > 0 Then
            trace = "Folgende Lohnartenkenner der Basistabelle sind in der zu verdichtenden Tabelle nicht enthalten:" & vbNewLine & trace & vbNewLine & "Arbeitsmappe " & compressableWorkSheet.WorkBook.FullFileName & vbNewLine & "Arbeitsblatt " & compressableWorkSheet.Name
            Log.AddLogEntry(LogLevel.Warning, trace)
        End If
        Return mappings
    End Function

    ''' <summary>
    ''' Fills blank Name and Surname cells in the period groups, using a lookup from personal number
    ''' to names. Within each period, rows are visited in row order, and only the first row of a run
    ''' of the same personal number is filled. For example, the numbers 12, 12, 15 fill the first
    ''' row with 12 and the row with 15. Personal numbers that do not parse as Integer are ignored.
    ''' The lookup is built from compressedCells, so a name from any row can fill rows in any
    ''' period.
    ''' </summary>
    Private Sub SetCoworkerNames(ByVal baseWorkSheet As WorkSheet, ByVal compressedCells As List(Of Cell), ByVal dateRangeSplittedCells As Dictionary(Of Date, List(Of Cell)))

        Dim personalNoColumn As Integer = -1
        Dim coworkerNameColumn As Integer = -1
        Dim coworkerSurnameColumn As Integer = -1

        personalNoColumn = baseWorkSheet.WageHeaderColumnInfos.Where(Function(w As WageHeaderColumnInfo) w.WageFieldType = WageFieldType.PersonalNo).Select(Function(w As WageHeaderColumnInfo) w.Column).FirstOrDefault
        ' Each column lookup sits in an empty Try, so a failure leaves the initial value in place.
        Try : coworkerNameColumn = baseWorkSheet.WageHeaderColumnInfos.Where(Function(w As WageHeaderColumnInfo) w.WageFieldType = WageFieldType.Name).Select(Function(w As WageHeaderColumnInfo) w.Column).FirstOrDefault : Catch ex As Exception : End Try
        Try : coworkerSurnameColumn = baseWorkSheet.WageHeaderColumnInfos.Where(Function(w As WageHeaderColumnInfo) w.WageFieldType = WageFieldType.Surname).Select(Function(w As WageHeaderColumnInfo) w.Column).FirstOrDefault : Catch ex As Exception : End Try

        If personalNoColumn <> -1 AndAlso coworkerNameColumn <> -1 Then

            Dim coworkerList As Dictionary(Of Integer, Tuple(Of String, String)) = GetCoworkerNamesDictonary(baseWorkSheet, compressedCells, personalNoColumn, coworkerNameColumn, coworkerSurnameColumn)

            For Each monthGroup In dateRangeSplittedCells

                Dim rowGrouped = From c As Cell In monthGroup.Value
                                 Group By rowNo = c.Row Into AllRowCells = Group
                                 Order By rowNo

                Dim lastPersonalNo As Integer = -1

                For Each rowGrp In rowGrouped

                    Dim cellValue As Object = rowGrp.AllRowCells.Where(Function(c As Cell) c.Column = personalNoColumn).Select(Function(c As Cell) c.value).FirstOrDefault

                    Dim personalNumber As Integer = -1
                    If cellValue IsNot Nothing AndAlso cellValue.ToString.Trim.Length > 0 Then
                        If Not Integer.TryParse(cellValue.ToString.Trim, personalNumber) Then
                            personalNumber = -1
                        End If
                    End If

                    If personalNumber <> -1 AndAlso personalNumber <> lastPersonalNo Then
                        Dim coworkerNames As Tuple(Of String, String) = Nothing
                        ' Only cells that are Nothing or blank are filled; names already present
                        ' are kept.
                        If coworkerList.TryGetValue(personalNumber, coworkerNames) Then
                            Dim personalNameCell As Cell = rowGrp.AllRowCells.Where(Function(c As Cell) c.Column = coworkerNameColumn).FirstOrDefault
                            If personalNameCell IsNot Nothing Then
                                If personalNameCell.value Is Nothing OrElse personalNameCell.value.ToString.Trim.Length = 0 Then
                                    personalNameCell.value = coworkerNames.Item1
                                End If
                            End If
                            Dim personalSurnameCell As Cell = rowGrp.AllRowCells.Where(Function(c As Cell) c.Column = coworkerSurnameColumn).FirstOrDefault
                            If personalSurnameCell IsNot Nothing Then
                                If personalSurnameCell.value Is Nothing OrElse personalSurnameCell.value.ToString.Trim.Length = 0 Then
                                    personalSurnameCell.value = coworkerNames.Item2
                                End If
                            End If
                        End If
                        lastPersonalNo = personalNumber
                    End If
                Next
                ' Resetting per period means each period fills the first row of every person
                ' again.
                lastPersonalNo = -1

            Next

        End If

    End Sub

    ''' <summary>
    ''' Maps each integer personal number to the (name, surname) pair from the first row, in row
    ''' order, that has a non-empty name. If a row's name cell is missing, FirstOrDefault returns
    ''' Nothing and the ToString call throws; the empty Catch leaves name empty, so nothing is
    ''' stored and a later row of the same person can supply the names. Surname stays an empty
    ''' string when its column is -1 or its cell is missing.
    ''' </summary>
    Private Function GetCoworkerNamesDictonary(ByVal baseWorkSheet As WorkSheet, ByVal compressedCells As List(Of Cell), ByVal coworkerNoColumn As Integer, ByVal coworkerNameColumn As Integer, ByVal coworkerSurNameColumn As Integer) As Dictionary(Of Integer, Tuple(Of String, String))

        Dim result As New Dictionary(Of Integer, Tuple(Of String, String))

        'Gruppen nach Zeilen ...
        If coworkerNameColumn <> -1 OrElse coworkerSurNameColumn <> -1 Then

            Dim rowGroupedCells = From c As Cell In compressedCells
                                  Group By rowNo = c.Row Into AllRowCells = Group
                                  Order By rowNo

            For Each rowGrp In rowGroupedCells

                Dim personalNo As Object = rowGrp.AllRowCells.Where(Function(c As Cell) c.Column = coworkerNoColumn).Select(Function(c As Cell) c.value).FirstOrDefault


                Dim value As Integer = -1
                If personalNo IsNot Nothing AndAlso personalNo.ToString.Trim.Length > 0 Then
                    If Not Integer.TryParse(personalNo.ToString.Trim, value) Then
                        value = -1
                    End If
                End If

                If value <> -1 Then

                    Dim errorMsg As Tuple(Of String, String) = Nothing
                    ' TryGetValue only tests whether an entry already exists; the value it returns
                    ' is not used.
                    If Not result.TryGetValue(value, errorMsg) Then

                        Dim name As String = ""
                        Dim surName As String = ""

                        Try : name = rowGrp.AllRowCells.Where(Function(c As Cell) c.Column = coworkerNameColumn).Select(Function(c As Cell) c.value).FirstOrDefault.ToString : Catch ex As Exception : End Try
                        Try
                            If coworkerSurNameColumn <> -1 Then surName = rowGrp.AllRowCells.Where(Function(c As Cell) c.Column = coworkerSurNameColumn).Select(Function(c As Cell) c.value).FirstOrDefault.ToString
                        Catch ex As Exception
                        End Try

                        If name.Length > 0 Then

                            Dim names As New Tuple(Of String, String)(name, surName)
                            result.Add(value, names)

                        End If

                    End If

                End If

            Next

        End If

        Return result

    End Function

#End Region

#Region " Hier beginnt die Verdichtung ... "

    ''' <summary>
    ''' Analyses one workbook and returns its sheets that have a personal-number header and wage
    ''' tokens. These sheets are already analysed, so one of them can be passed to
    ''' CompressWorkSheets as the base. The log is cleared first. KillAllExcelInstances is called
    ''' for the current user before the interop application is created and again in Finally, so it
    ''' also runs when reading throws; the exception is rethrown unchanged.
    ''' </summary>
    Friend Function GetWageWorkSheets(ByVal fullFileName As String) As Generic.List(Of WorkSheet)
        Dim result As Generic.List(Of WorkSheet) = Nothing
        'Trace
        With DataSet.tabLog
            .Clear()
            .AcceptChanges()
        End With
        Try
            OnProcesProgress("Analysiere Datei " & fullFileName)
            Universal.KillAllExcelInstances(My.User.Name)
            Dim excel As New Microsoft.Office.Interop.Excel.Application
            Log.AddLogEntry(LogLevel.Information, "Ermitteln der  verarvbeitbaren Excel-Arbeitblätter." & vbNewLine & " Analyisiere Datei " & fullFileName)
            result = GetWorkSheetsWithWageTokens(excel, fullFileName)
            ' An empty result is logged as a failure but still returned, so the caller gets an
            ' empty list.
            If Not result?.Any Then
                Log.AddLogEntry(LogLevel.Failure, "Die Excel-Arbeitsmappe enthält keine Tabellen, die Lohnartenkenner enthalten." & vbNewLine & "Die Kompression wird abgebrochen!")
            End If
        Catch ex As Exception
            Throw
        Finally
            OnProcesProgress("Analyse - Abschlussarbeiten durchführen ...")
            Universal.KillAllExcelInstances(My.User.Name)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Reads every Excel file in the base workbook's folder with one interop application, then
    ''' filters their sheets in two passes. It returns all the sheets with IsWorkable and
    ''' IsNotWorkableMessage set. A read error is logged with the name of the file being read and
    ''' rethrown as XLSReadException. Finally reports progress, calls KillAllExcelInstances and
    ''' forces a garbage collection whether or not reading failed.
    ''' </summary>
    Friend Function GetCompressableWorkSheets(ByVal baseWorkSheet As WorkSheet) As Generic.List(Of WorkSheet)

        Dim result As New List(Of WorkSheet)

        'Verzeichnis ermitteln ...
        Dim workBookDirectory As String = Files.SplitFileName(baseWorkSheet.WorkBook.FullFileName).Path

        'Ermitteln vorhandener Excel-Dateien unterhalb des Datei-Pfades ... 
        Dim excelFiles As List(Of String) = GetExcelFiles(workBookDirectory)

        'Dateiname, wird in Catch - Block benötigt und muss ausserhalb der Catch-Funktion deklariert werden!
        Dim fileName As String = ""

        'Arbeitsmappen, müssen vor try deklariert sein ...
        Dim workBooks As New List(Of Workbook)

        'Trap ...
        Try

            'Hinweis ...
            OnProcesProgress("Einlesen der zu verdichtenden Excel-Arbeitsmappen ...")

            'Dieses Tabellenblatt ist das Basistabellenblatt 
            baseWorkSheet.IsBaseWorkSheet = True

            'Basis-Arbeitsblatt dazupacken ... , indem die Excel-Datei neu gelesen wird, notwendig, denn Tabellenblattnamen anders und Reader liest per Namen ...
            Universal.KillAllExcelInstances(My.User.Name)
            ' The base sheet was marked with IsBaseWorkSheet just above, so CompressWorkSheets can
            ' leave it out of the source list; the fresh copy read from disk is skipped in pass 1
            ' by file and sheet name.
            Dim excel As New Microsoft.Office.Interop.Excel.Application

            'Dateien einlesen ...
            Dim fileNo As Integer = 0
            ' For Each assigns the outer fileName, so the Catch block can name the file that
            ' failed. A workbook the reader returns as Nothing is skipped without a log entry, so
            ' the count logged below includes only workbooks that loaded.
            For Each fileName In excelFiles

                'Zähler
                fileNo += 1

                'Arbeitsmappe einlesen
                Dim workBook As Workbook = ExcelReader.ReadExcelWorkBook(excel, fileName)

                'Hinweis ...
                OnProcesProgress("Einlesen der zu verdichtenden Excel-Arbeitsmappen ... " & fileNo.ToString & " von " & excelFiles.Count.ToString)

                'Arbeitsmappe übernehmen ...
                If workBook IsNot Nothing Then workBooks.Add(workBook)

            Next

            'Tracing .... 
            Log.AddLogEntry(LogLevel.Information, workBooks.Count.ToString & " Excel-Arbeitsmappendateien eingelesen.")

        Catch ex As Exception
            Dim message As String = "Fehler beim Einlesen der Excel-Arbeitsmappendatei " & fileName & vbNewLine & ex.Message
            Log.AddLogEntry(LogLevel.Failure, message)
            Throw New XLSReadException(message)
        Finally
            OnProcesProgress("Einlesen der Excel-Arbeitsmappendateien abgeschlossen ... Abschlussarbeiten")
            Universal.KillAllExcelInstances(My.User.Name)
            System.GC.Collect()
        End Try

        'Datei suchen und Liste der zu verdichtenden Tabellenblätter generieren .....
        result = SetCompressableWorkSheets(workBooks, baseWorkSheet)

        'Trace ...
        If result IsNot Nothing AndAlso result.Any Then
            ' The overload is chosen by argument type: the call above with workbooks runs pass 1,
            ' which checks wage tokens and client numbers, and this call with the resulting sheets
            ' runs pass 2, which checks the period.
            result = SetCompressableWorkSheets(result, baseWorkSheet)
        End If

        'Fertig ...
        Return result
    End Function

    'Analyse 1, Filtern der Mappen u. TA, die verdichtet werden ...
    Private Function SetCompressableWorkSheets(ByVal workBooks As List(Of Workbook), ByVal baseWorkSheet As WorkSheet) As Generic.List(Of WorkSheet)

        'Einlesen muss durchgeführt sein ...

        'Workbooks auswerten und sortierte Liste der zu verdichtenden Tabellenblätter generieren ...
        Dim result As New List(Of WorkSheet)

        'Zeilen checken ...
        For Each workBook As Workbook In workBooks
            ' Pass 1 visits every sheet of every workbook and returns all of them except the base
            ' sheet, rejected ones included, so they can be logged. A sheet that is still workable
            ' is analysed with SetWageHeaderColumnInfo, which fills its header infos, period,
            ' client number and data rows. Because of AndAlso, a sheet already marked not workable
            ' is never analysed. A sheet is rejected when no wage token is found or when its
            ' MandateNo differs from the base sheet's.
            For Each workSheet As WorkSheet In workBook.WorkSheets

                'BasisArbeitsblatt aussparen...
                If workBook.FullFileName = baseWorkSheet.WorkBook.FullFileName AndAlso workSheet.Name = baseWorkSheet.Name Then Continue For

                'Testen der Tabelle auf Lohn-Art-Kenner-Daten ...
                If workSheet.IsWorkable AndAlso Not SetWageHeaderColumnInfo(workSheet) Then

                    'Tabellenblätter ausfiltern, die keine Kenner-Daten haben .... , werden bereits jetzt verworfen ....
                    workSheet.IsWorkable = False
                    workSheet.IsNotWorkableMessage = "Die Tabelle enthält keine Lohnartenkenner und wird von der Verarbeitung ausgeschlossen."

                End If

                'Tabellenblätter ausfiltern, die eine andere Mandantnr haben .... , werden bereits jetzt verworfen ....
                If workSheet.IsWorkable AndAlso baseWorkSheet.MandateNo <> workSheet.MandateNo Then
                    workSheet.IsWorkable = False
                    workSheet.IsNotWorkableMessage = "Die Tabelle enthält eine andere Mandanten-Nr. (" & workSheet.MandateNo.ToString & ") als die Basis-Tabelle (" & baseWorkSheet.MandateNo.ToString & ")" & vbNewLine & "Die Tabelle wird von der Verarbeitung ausgeschlossen."
                End If

                'Speichern .... Ausnahmen drin
                result.Add(workSheet)

            Next
        Next

        Return result

    End Function

    'Analyse 2, Filtern der relevanten Tabellenblätter ...
    Private Function SetCompressableWorkSheets(ByVal rawWorkSheets As List(Of WorkSheet), ByVal baseWorkSheet As WorkSheet) As Generic.List(Of WorkSheet)

        'Rückgabeliste ...
        Dim result As New List(Of WorkSheet)

        'Ermitteln des Verdichtungsmodus
        Dim compressionMode_DateRange As Boolean = baseWorkSheet.Year > 0 AndAlso baseWorkSheet.Month > 0
        ' Pass 2 picks one mode from the base sheet. Calendar mode applies when the base has a
        ' performance-date column. Otherwise period mode applies when its Year and Month are both
        ' above zero. Otherwise no period filter is used. In calendar mode, source sheets need
        ' their own calendar column. In period mode, their Year and Month must equal the base's,
        ' so a base for month 3 admits only month-3 sheets of the same year.
        Dim compressionMode_Calendar As Boolean = baseWorkSheet.HasCalendarium

        'Korrektur des Verdichtungsmodus nach Prio ....
        'Wenn ein Kalendarium existiert, so wird dieser Modus priorisiert ...
        If compressionMode_Calendar Then compressionMode_DateRange = False

        'Verarbeitungsmodus loggen
        Dim modeMessage As String = "Verdichtung erfolgt über alle Tabellenblätter, ohne Berücksichtigung des Zeitraums"
        If compressionMode_Calendar Then modeMessage = "Verdichtung erfolgt über alle Tabellenblätter mit Kalendariumsangaben, ohne Berücksichtigung des Zeitraums"
        If compressionMode_DateRange Then modeMessage = "Verdichtung erfolgt über alle Tabellenblätter mit Zeitraumangabe " & baseWorkSheet.Month.ToString & "/" & baseWorkSheet.Year.ToString
        Log.AddLogEntry(LogLevel.Information, modeMessage)

        'Filtern der Tabellen nach den oben gültigen Rahmenbedingungen ...
        If rawWorkSheets IsNot Nothing AndAlso rawWorkSheets.Any Then

            ' Sheets rejected in pass 1 pass through unchanged. Each sheet that is still workable
            ' either keeps IsWorkable True with an empty message or is rejected with a reason; a
            ' period mismatch takes precedence over missing wage data.
            For Each workSheet As WorkSheet In rawWorkSheets

                If workSheet.IsWorkable Then

                    'Prüfkennzeichen ..., Ist das Tabellenblatt verarbeitbar?
                    Dim hasCorrectPeriodData As Boolean = True
                    Dim decisionMessage As String = ""
                    Dim isWorkable As Boolean = True

                    'Prüfen hinsichtlich der Analyseanforderung .... --> Kalendarium
                    If compressionMode_Calendar AndAlso Not workSheet.HasCalendarium Then
                        hasCorrectPeriodData = False
                    End If

                    'Prüfen hinsichtlich der Analyseanforderung .... --> Zeitraum ...
                    If compressionMode_DateRange Then
                        If workSheet.Year <> baseWorkSheet.Year OrElse workSheet.Month <> baseWorkSheet.Month Then
                            hasCorrectPeriodData = False
                        End If
                    End If

                    'Ausschlussentscheidungen sammeln und setzen ...
                    If Not hasCorrectPeriodData Then
                        isWorkable = False
                        decisionMessage = "Tabellenblatt entspricht nicht den Verdichtungsanforderungen."
                    End If

                    'Leistungsdaten vorhanden? ...
                    If isWorkable AndAlso Not workSheet.HasWageData Then
                        ' HasWageData is True only when SetWageHeaderColumnInfo found a non-blank
                        ' cell below the header row.
                        isWorkable = False
                        decisionMessage = "Tabellenblatt entspricht zwar den Verdichtungsanforderungen enthält aber keine Lohndaten."
                    End If

                    'Kennzeichen setzen ...
                    workSheet.IsWorkable = isWorkable
                    workSheet.IsNotWorkableMessage = decisionMessage

                End If

                'Jetzt speichern ...
                result.Add(workSheet)

            Next
        End If

        'Fertig ...
        Return result

    End Function

    ''' <summary>
    ''' Reads one workbook and analyses each of its sheets with SetWageHeaderColumnInfo. It returns
    ''' only the sheets where a personal-number header and at least one wage token were found; the
    ''' others are marked not workable but left out of the list. A workbook the reader returns as
    ''' Nothing gives an empty list and a failure log entry.
    ''' </summary>
    Private Function GetWorkSheetsWithWageTokens(ByVal excel As Microsoft.Office.Interop.Excel.Application, ByVal fullFileName As String) As Generic.List(Of WorkSheet)

        Dim result As New List(Of WorkSheet)
        Dim processing As Boolean = True
        Dim fileName As String = Files.SplitFileName(fullFileName).FileNameWithExtension
        OnProcesProgress("Analysiere Datei " & fileName)
        Dim workBook As Workbook = Nothing
        workBook = ExcelReader.ReadExcelWorkBook(excel, fullFileName)

        If workBook Is Nothing Then processing = False

        If processing Then

            'Alle Teilobjekte (Zeilen, Zellen ) konnten geladen werden ...
            For Each workSheet As WorkSheet In workBook.WorkSheets
                'Hinweis ...
                OnProcesProgress("Analysiere Datei " & fileName & " / Tabellenblatt " & workSheet.Name)

                'Ermitteln der Lohnart-Kenner-Positionen
                'Spaltenposition und Werte der Lohnart-Kenner-Zellen und der Zeilenposition
                '   und Fixwerte lesen 
                Dim foundWageTokens As Boolean = SetWageHeaderColumnInfo(workSheet)

                'Obj. nur speichern, wenn Lohnartenkenner gefunden wurden ....
                If foundWageTokens Then
                    workSheet.IsWorkable = True
                    result.Add(workSheet)
                Else
                    workSheet.IsWorkable = False
                    workSheet.IsNotWorkableMessage = "Die Tabelle enthält keine oder unvollständige Lohnartkenner und kann NICHT verarbeitet werden!"
                End If

            Next

        End If

        'Hinweis ...
        If processing Then OnProcesProgress("Analyse abgeschlossen.")

        'Wenn Fehler, dann loggen ...
        If Not processing Then
            Log.AddLogEntry(LogLevel.Failure, "Analyse der Arbeitsmappe fehlgeschlagen.")
        End If

        Return result
    End Function

    ''' <summary>
    ''' Analyses one sheet in a fixed order: client number, period, fixed header columns, then wage
    ''' tokens in the row of the personal-number header, which must be found first. It then sets
    ''' HasCalendarium from a PerformanceDate column and takes that row as WageHeaderRow. It sets
    ''' DataStartRow to the next row and DataEndRow to the last row below it with a non-blank cell,
    ''' and finally trims the cell list with ReworkWorkSheet. It returns True only when both the
    ''' personal-number header and at least one wage token exist. An empty cell list returns False
    ''' and sets nothing.
    ''' </summary>
    Friend Function SetWageHeaderColumnInfo(ByVal workSheet As WorkSheet) As Boolean
        Dim result As Boolean = False
        If workSheet.Cells.Any Then
            'Steuerdaten ...
            SetMandateNo(workSheet)
            Dim posibleWagePeriodinfo As Boolean = SetWagePeriod(workSheet)
            ' SplitCells uses HasPeriodInfo to decide whether the base period key is the sheet's
            ' own month or the default Date.
            workSheet.HasPeriodInfo = posibleWagePeriodinfo

            'Suchen der Personal-Nummer und Zugehöriger Spalte und Suchen der statischen ZeilenInfos
            Dim personalNoCell As Cell = SetFixContentWageHeaderColumnInfo(workSheet)
            If personalNoCell IsNot Nothing Then
                'Suchen, Finden, Prüfen der Lohnartenkenner
                Dim foundWageTypes As Boolean = SetDynamicContentWageHeaderColumnInfo(workSheet, personalNoCell)
                workSheet.HasCalendarium = workSheet.WageHeaderColumnInfos.Where(Function(w As WageHeaderColumnInfo) w.WageFieldType = WageFieldType.PerformanceDate).Any

                If foundWageTypes Then result = True

                'Merken der Header-Zeile ... , die Zeile der Personal-Nr. entspricht dabei der Kopfzeile ...
                workSheet.WageHeaderRow = personalNoCell.Row

                ' For example, a personal-number header in row 8 gives DataStartRow 9; if the last
                ' non-blank cell below it is in row 57, DataEndRow is 57.
                Dim firstPossibleWageDataRow As Integer = personalNoCell.Row + 1

                Dim possibleWorkingRows As List(Of Cell) = (From c As Cell In workSheet.Cells Where c.Row >= firstPossibleWageDataRow AndAlso c.value IsNot Nothing AndAlso c.value.ToString.Trim.Length > 0 Order By c.Row).ToList

                ' If there is no non-blank cell below the header, DataStartRow, DataEndRow and
                ' HasWageData keep their previous values, and ReworkWorkSheet below still trims
                ' the cells.
                If possibleWorkingRows IsNot Nothing AndAlso possibleWorkingRows.Any Then

                    workSheet.DataStartRow = firstPossibleWageDataRow
                    workSheet.DataEndRow = possibleWorkingRows.Last.Row
                    workSheet.HasWageData = True

                End If

                'Aufräumen 
                ReworkWorkSheet(workSheet)

            End If
        End If

        'Fertig
        Return result
    End Function

    ''' <summary>
    ''' Reduces the sheet's cells to the rows at or below DataStartRow whose personal-number cell
    ''' holds a possible personal number, dropping the header rows and every other row. In calendar
    ''' sheets it also rewrites each parsable performance date as dd.MM.yyyy and fills a blank
    ''' personal number with the last valid one seen above, so a person's follow-up day rows are
    ''' kept. For example, row 10 has '123' and date '3', and row 11 has a blank number and date
    ''' '4'; with sheet month 3, row 11 gets '123' and the date of the 4th of month 3. Looking up
    ''' the personal-number column with .First expects the PersonalNo info that the caller has
    ''' already found.
    ''' </summary>
    Private Sub ReworkWorkSheet(ByVal workSheet As WorkSheet)

        'Aktuelle Personalnummer - Info in jede Zeile einfügen ...
        Dim personalNoColumn As Integer = workSheet.WageHeaderColumnInfos.Where(Function(w As WageHeaderColumnInfo) w.WageFieldType = WageFieldType.PersonalNo).Select(Function(w As WageHeaderColumnInfo) w.Column).First
        Dim performanceDateColumn As Integer = 0
        If workSheet.HasCalendarium Then
            performanceDateColumn = workSheet.WageHeaderColumnInfos.Where(Function(w As WageHeaderColumnInfo) w.WageFieldType = WageFieldType.PerformanceDate).Select(Function(w As WageHeaderColumnInfo) w.Column).First
        End If

        'Bereinigen leerer Personalnummern
        Dim rowGrouped = From c As Cell In workSheet.Cells
                         Where c.Row >= workSheet.DataStartRow
                         Group By rowNo = c.Row Into AllRowCells = Group
                         Order By rowNo

        'Liste der Personalnummer-Zeilen, sind die Zeilen die eine Personalnummer haben ...
        Dim lastPersonalNo As String = ""
        Dim personalNoList As New List(Of Cell)
        Dim lastPerformanceDate As New Date

        For Each rowGrp In rowGrouped

            Dim cell As Cell = rowGrp.AllRowCells.Where(Function(xc As Cell) xc.Column = personalNoColumn).FirstOrDefault

            'Wir prüfen also jede Zeile auf Personalnummer-Zellen-Inhalt ...
            If cell IsNot Nothing Then

                'Kalendarium ..., Nur Prüfen u. qualifizieren, wenn vorhanden .... 
                If workSheet.HasCalendarium Then
                    ' Only calendar sheets track the last personal number; in other sheets
                    ' lastPersonalNo stays empty and blank numbers are never filled.
                    If HasPossiblePersonalNumber(cell.value) Then lastPersonalNo = cell.value.ToString
                End If

                'Leistungsdatum ..., nur wenn eine Spalte mit Leistungsdatum im Kalendarium gefunden wurde
                If performanceDateColumn <> 0 Then

                    Dim performanceDateCell As Cell = rowGrp.AllRowCells.Where(Function(xc As Cell) xc.Column = performanceDateColumn).FirstOrDefault

                    If performanceDateCell IsNot Nothing Then
                        Dim perfDate As Date = GetPerformanceDate(workSheet.Month, workSheet.Year, performanceDateCell.value)
                        ' A date that does not parse equals the default Date, which leaves the
                        ' row's date cell and number cell unchanged.
                        If Date.Compare(perfDate, lastPerformanceDate) <> 0 Then
                            performanceDateCell.value = Format(perfDate, "dd.MM.yyyy")
                            ' Only a number that is Nothing or has zero length is filled; text
                            ' made of whitespace is kept and later fails
                            ' HasPossiblePersonalNumber.
                            If cell.value Is Nothing OrElse cell.value.ToString.Length = 0 Then
                                cell.value = lastPersonalNo
                            End If
                        End If
                    End If


                End If

                'Wenn jetzt eine gültige Personalnummer vorhanden ist, dann Zeile speichern ...
                If HasPossiblePersonalNumber(cell.value) Then
                    ' The check runs on the value as it may have been filled above, so a day row
                    ' that inherited a number is kept.
                    personalNoList.AddRange(rowGrp.AllRowCells)
                End If

            End If

        Next

        'Bereinigte Zeilen-Zellen in Cell-Liste des Objektes übertragen ...
        workSheet.Cells.Clear()
        ' Replacing the list's contents in place means later steps, such as CompressCells and
        ' SplitCells, see only these person rows.
        workSheet.Cells.AddRange(personalNoList)


    End Sub

    ''' <summary>
    ''' Finds the first cell whose text contains 'Zeitraum' (case-sensitive) and reads the period
    ''' from the cell directly to its right. If that text parses as a date under the current culture
    ''' and its year is above 2000, the sheet's Year and Month are set from it and True is returned;
    ''' the day is dropped. Otherwise Year and Month stay as they were and False is returned.
    ''' </summary>
    Friend Function SetWagePeriod(ByVal workSheet As WorkSheet) As Boolean
        Dim result As Boolean = False
        'HR-SUCHE - Abfragen 
        'ABSICHTLICH SO AUSFÜHRLICH ... damit lesbar codiert !!!

        Dim yearRegex As New Text.RegularExpressions.Regex("Zeitraum", Text.RegularExpressions.RegexOptions.None)
        Dim firstHeaderCell As Cell = (From c As Cell In workSheet.Cells Where c.value IsNot Nothing AndAlso yearRegex.IsMatch(c.value.ToString)).FirstOrDefault
        If firstHeaderCell IsNot Nothing Then
            Dim firstPeriodDateCell As Cell = (From c As Cell In workSheet.Cells Where c.value IsNot Nothing AndAlso c.Row = firstHeaderCell.Row AndAlso c.Column = firstHeaderCell.Column + 1).FirstOrDefault
            If firstPeriodDateCell IsNot Nothing Then
                Dim periodDate As Date
                If firstPeriodDateCell.value.ToString.Trim.Length > 0 AndAlso Date.TryParse(firstPeriodDateCell.value.ToString, periodDate) AndAlso periodDate.Year > 2000 Then
                    workSheet.Year = periodDate.Year
                    workSheet.Month = periodDate.Month
                    result = True
                End If
            End If
        End If
        Return result
    End Function


    ''' <summary>
    ''' Finds the first cell whose lowercased text, with spaces, dots, dashes and line breaks
    ''' removed, contains 'firma' or 'mandant'. It takes MandateNo from the cell directly to its
    ''' right if that trimmed text is a positive Integer. For example, 'Mandant-Nr.' becomes
    ''' 'mandantnr' and matches; a neighbour '12' sets MandateNo to 12, while '0' or 'A12' leaves it
    ''' unchanged. SetWageHeaderColumnInfo ignores the returned flag.
    ''' </summary>
    Friend Function SetMandateNo(ByVal workSheet As WorkSheet) As Boolean
        Dim result As Boolean = False
        Dim replaceChars As New Generic.List(Of String)
        With replaceChars
            .Add(" ")
            .Add(".")
            .Add("-")
            .Add(vbLf)
            .Add(vbCr)
            .Add(vbLf & vbCr)
        End With

        'Hier wird direkt in LCase geprüft, wenn diese Token identifiziert werden, dann kommt die Mandanten-Nr gleich rechts daneben ...
        Dim possibleMandantnrHeaderTokens As New Generic.List(Of String)
        With possibleMandantnrHeaderTokens
            .Add("firma")
            .Add("mandant")
        End With

        'Wert abgreifen ..., die Zelle rechts daneben enthält die Mandanten-Nr.
        Dim mandateCell As Cell = (From c As Cell In workSheet.Cells Where c.value IsNot Nothing AndAlso possibleMandantnrHeaderTokens.Where(Function(w As String) FitCellValue(True, c.value.ToString, replaceChars).Contains(w)).Any).FirstOrDefault
        If mandateCell IsNot Nothing Then
            Dim mandateNoCell As Cell = (From c As Cell In workSheet.Cells Where c.Row = mandateCell.Row AndAlso c.Column = mandateCell.Column + 1 AndAlso c.value IsNot Nothing).FirstOrDefault
            If mandateNoCell IsNot Nothing Then
                Dim tValue As String = mandateNoCell.value.ToString.Trim
                Dim intValue As Integer
                If tValue.Length > 0 AndAlso Integer.TryParse(tValue, intValue) AndAlso intValue > 0 Then
                    workSheet.MandateNo = intValue
                    result = True
                End If
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Finds wage tokens in the header row. It looks at cells in the personal-number row, outside
    ''' the columns already taken by fixed fields, whose text contains '[', up to ten spaces, 'LA'
    ''' in any case, one to ten letters, digits, spaces, commas or slashes, and then ']'. Each such
    ''' cell adds a WageTypeInfo header info. Its CompressionCompareCellValue is the first token
    ''' followed by every later bracketed suffix, all lowercased with spaces removed. That key is
    ''' what GetCompressionColumnMapping matches across sheets. The excluded columns are collected
    ''' before any token is added, so they hold only fixed-field columns. Returns True if at least
    ''' one token cell was found.
    ''' </summary>
    Private Function SetDynamicContentWageHeaderColumnInfo(ByVal workSheet As WorkSheet, ByVal personalNoCell As Cell) As Boolean

        'Fertig
        Dim result As Boolean = False

        'Ermitteln der Lohn-Art-Kenner ...
        'Die Lohnartenkenner stehen in der Zeile der Personal-Nr., in Spalten, die keine festen Kopfspalten sind ...
        'Rumpftoken in [] ...
        Dim laSearchPattern As String = "\[[ ]{0,10}LA([ 0-9a-zA-Z,/\\]){1,10}]"
        Dim laNoKennerPattern As New Text.RegularExpressions.Regex(laSearchPattern, Text.RegularExpressions.RegexOptions.IgnoreCase Or
                                                                                  Text.RegularExpressions.RegexOptions.IgnorePatternWhitespace)

        'Spalten, die bereits als feste Kopfspalten erkannt wurden ...
        Dim isNotLaColumns As List(Of Integer) = (From w As WageHeaderColumnInfo In workSheet.WageHeaderColumnInfos Where Not w.WageFieldType = WageFieldType.WageTypeInfo Select w.Column).ToList

        'Zellen mit Lohnartenkennern in der Kopfzeile ...
        Dim laColumns As List(Of Cell) = (From c As Cell In workSheet.Cells Where c.Row = personalNoCell.Row AndAlso Not isNotLaColumns.Contains(c.Column) AndAlso c.value IsNot Nothing AndAlso laNoKennerPattern.IsMatch(c.value.ToString)).ToList
        'Speicherung der Lohn-Art-Infos in header-Liste 
        If laColumns IsNot Nothing Then

            'Suchtoken 
            Dim ignoredChars As New List(Of String)
            ignoredChars.Add(" ")

            'Durchgehen durch die Lohn-Art-Kennerinfos ...
            For Each cell As Cell In laColumns

                'Suchvorgang
                Dim possibleCompleteLaInfo As New List(Of String)
                'Komplettwert
                Dim laValue As String = cell.value.ToString

                'Wert der gefunden wurde  ....
                Dim match As String = laNoKennerPattern.Match(cell.value.ToString).Value
                'Index Suchstart um weitersuchen zu können .... , rechts aufrücken ... und so weiter suchen !
                Dim laNoStartIndex As Integer = laValue.IndexOf(match) + match.Length

                'Gefundenen Treffer speichern ... , sanieren !
                match = FitCellValue(True, match, ignoredChars)
                possibleCompleteLaInfo.Add(match)

                'Ggf. andere Matches speichern ...

                'Suchkenner-Pattern [18,0]
                laSearchPattern = "\[([ a-zA-Z0-9,/\\]){1,15}\]"
                Dim laExtensionPattern As New Text.RegularExpressions.Regex(laSearchPattern, Text.RegularExpressions.RegexOptions.None)

                ' The suffix search starts just past the first token, so the token itself is not
                ' counted twice. For example, 'Stunden [LA 100] [18,0]' gives the key
                ' '[la100][18,0]'; the same wage type with a different suffix gets a different key
                ' and will not be mapped to it.
                Dim laNoInfos As Text.RegularExpressions.MatchCollection = laExtensionPattern.Matches(laValue, laNoStartIndex)

                'Falls Kennernummer-Erweiterungen existieren ...
                If laNoInfos?.Count > 0 Then

                    For Each laNo As Text.RegularExpressions.Match In laNoInfos

                        Dim str As String = laNo.Value
                        str = FitCellValue(True, str, ignoredChars)
                        possibleCompleteLaInfo.Add(str)

                    Next

                End If

                'Kenner mit Erweiterungen zusammensetzen ....
                Dim sb As New Text.StringBuilder
                For Each item As String In possibleCompleteLaInfo
                    sb.Append(item)
                Next
                Dim fullLaInfo As String = sb.ToString

                'Jetzt Eintrag bilden ...
                Dim wageInfo As New WageHeaderColumnInfo
                wageInfo.Row = cell.Row
                wageInfo.Column = cell.Column
                wageInfo.OriginalCellValue = cell.value
                wageInfo.CompressionCompareCellValue = fullLaInfo
                wageInfo.WageFieldType = WageFieldType.WageTypeInfo
                workSheet.WageHeaderColumnInfos.Add(wageInfo)

                'Mindestens ein Lohnartenkenner gefunden ....
                result = True

            Next
        End If

        'Fertig
        Return result

    End Function

    ''' <summary>
    ''' Finds the fixed header columns among the non-blank cells of rows 1 to 30 and returns the
    ''' personal-number header cell, or Nothing if none is found. A cell matches a field when its
    ''' whole normalized text equals one of that field's keywords, so 'Pers.-Nr.' becomes 'persnr'.
    ''' PersonalNo is searched first across all those rows. Once it is found, the other fields are
    ''' looked up only in its row and to its right, and dots and dashes are no longer stripped. Each
    ''' field gets at most one header info, taken from the first match in cell order, with an empty
    ''' compare key.
    ''' </summary>
    Private Function SetFixContentWageHeaderColumnInfo(ByVal workSheet As WorkSheet) As Cell

        'Init , HR-Cell für die Pers-Nr-Cell muss geleert und gesetzt sein ...
        Dim personalNoCell As Cell = Nothing
        Dim headerSenseWords As List(Of String) = Nothing

        'Alle belegten Zellen der ersten 30 Zeilen ..., hier stehen erfahrungsgemäß die Kopfzellen ... 
        Dim headerLine As List(Of Cell) = (From c As Cell In workSheet.Cells Where c.Row <= 30 AndAlso c.value IsNot Nothing AndAlso c.value.ToString.Trim.Length > 0).ToList

        'Gefundenen Kopfzeilentoken ....
        If headerLine.Any Then

            'Kopfdatenzellen suchen ...
            Dim possibleWagefields As List(Of WageFieldType) = (New List(Of WageFieldType)())
            ' PersonalNo is listed before the other searched fields, so personalNoCell is known
            ' before they are looked up. The count check below must match the number of
            ' WageFieldType members, so adding a member without listing it here throws as soon as
            ' a sheet with header cells is analysed.
            With possibleWagefields

                'In beliebiger Reihung
                .Add(WageFieldType.Unknown)
                .Add(WageFieldType.PersonalNo)
                .Add(WageFieldType.Name)
                .Add(WageFieldType.Surname)
                .Add(WageFieldType.PerformanceDate)
                .Add(WageFieldType.EntranceDate)
                .Add(WageFieldType.ExitDate)
                .Add(WageFieldType.MainCostUnit)

                .Add(WageFieldType.PreviousMonthCorrection)
                .Add(WageFieldType.WageTypeInfo)

            End With

            'Vollständigkeitsprüfung ..., alle Lohnartentypen müssen in der Liste enthalten sein ...
            If possibleWagefields.Count <> System.Enum.GetValues(GetType(WageFieldType)).Length Then Throw New ApplicationException("Sortierte Liste der Lohnartentypen ist unvollständig!")

            'Je Feld einmalig die passende Kopfzelle suchen ...
            For Each possibleWageFieldType As WageFieldType In possibleWagefields

                'Je WageFieldType die Suchbegriffe setzen ...
                Select Case possibleWageFieldType

                    Case WageFieldType.PersonalNo : headerSenseWords = New List(Of String) From {"personalnr", "persnr", "personalnummer", "persnummer"}

                    Case WageFieldType.Name : headerSenseWords = New List(Of String) From {"name"}

                    Case WageFieldType.Surname : headerSenseWords = New List(Of String) From {"vorname"}

                    Case WageFieldType.EntranceDate : headerSenseWords = New List(Of String) From {"eintrittsdatum"}

                    Case WageFieldType.ExitDate : headerSenseWords = New List(Of String) From {"austrittsdatum"}

                    ' PerformanceDate also matches plain 'datum' or 'tag'; finding it later turns
                    ' the sheet into a calendar sheet.
                    Case WageFieldType.PerformanceDate : headerSenseWords = New List(Of String) From {"datum", "leistungsdatum", "tag"}

                    Case WageFieldType.PreviousMonthCorrection : headerSenseWords = New List(Of String) From {"vomoko"}

                    ' The keywords keep their brackets because brackets are not stripped once the
                    ' personal number has been found, so '[HKST]' and '[HKST, 0]' both match.
                    Case WageFieldType.MainCostUnit : headerSenseWords = New List(Of String) From {"[hkst]", "[hkst,0]"}

                        'Unbekannte Felder werden nicht behandelt ...
                    Case WageFieldType.Unknown : Continue For

                        'Die Lohnartenkenner werden gesondert ermittelt ...
                    Case WageFieldType.WageTypeInfo : Continue For

                End Select

                'Da sollte ein Kopfspaltenzellenwert drin liegen ....
                Dim possibleHeaderCell As Cell = Nothing
                Dim invalidChars As New List(Of String)

                If personalNoCell Is Nothing Then
                    'Solange die Personal-Nr. nicht gefunden ist, werden alle Kopfzellen durchsucht ...
                    invalidChars = New List(Of String) From {" ", ".", "-", vbLf, vbCr, vbLf & vbCr}
                    possibleHeaderCell = headerLine.Where(Function(c As Cell) headerSenseWords.Contains(FitCellValue(True, c.value.ToString, invalidChars))).FirstOrDefault
                Else
                    'Danach nur noch in der Zeile der Personal-Nr. rechts daneben ...
                    invalidChars = New List(Of String) From {" ", vbLf, vbCr, vbCrLf}
                    possibleHeaderCell = headerLine.Where(Function(c As Cell) c.Row = personalNoCell.Row AndAlso c.Column > personalNoCell.Column AndAlso headerSenseWords.Contains(FitCellValue(True, c.value.ToString, invalidChars))).FirstOrDefault
                End If

                'Gefundene Kopfzelle notieren ....
                If possibleHeaderCell IsNot Nothing Then

                    Dim wageInfo As New WageHeaderColumnInfo
                    wageInfo.Row = possibleHeaderCell.Row
                    wageInfo.Column = possibleHeaderCell.Column
                    wageInfo.OriginalCellValue = possibleHeaderCell.value
                    wageInfo.CompressionCompareCellValue = ""   'keine Spalte notwendig
                    wageInfo.WageFieldType = possibleWageFieldType
                    workSheet.WageHeaderColumnInfos.Add(wageInfo)       'Nur gefunden in Spalte wird notiert ...

                    'Personal-Nr.-Zelle merken ...
                    If possibleWageFieldType = WageFieldType.PersonalNo Then
                        personalNoCell = possibleHeaderCell
                    End If


                End If

            Next

        End If

        'Fertig...
        Return personalNoCell

    End Function

#End Region

#End Region

End Class
