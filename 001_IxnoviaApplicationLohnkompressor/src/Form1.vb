Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports ixnoviaUniversal
Imports Ixnovia.GUI.Resources
Imports Ixnovia.GUI.SplashScreen

''' <summary>
''' Main window: picks the wage workbook, finds its wage worksheets, lets the user choose the base
''' sheet, runs the compression and shows the outcome and the log.
''' </summary>
Public Class frmMain

    ' Base object and Messenger object for centralized message handling
    Friend ReadOnly Property Base() As Base
    Friend ReadOnly Property Messenger() As Messenger

#Region "Form overloads"
    Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent() 'Add any initialization after the InitializeComponent() call.

        ' Customize appearance
        TopLevel = True
        WindowState = FormWindowState.Maximized
        KeyPreview = True
        Icon = My.Resources.ixnovia_icon

        ToolStripButtonQuit.Image = Images32.Close
        ToolStripButtonCompress.Image = Images32.Convert
        ToolStripButtonInfo.Image = Images32.Info
        ToolStripButtonManual.Image = Images32.Help

    End Sub

    ''' <summary>
    ''' Instanciates objects, starts interaction 
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Try

            ' Instanciate core object
            _Base = New Base()
            ' Messenger stays Nothing if the Base constructor throws, so handlers that can run
            ' after a failed start must check it first, as the manual button does.
            _Messenger = Base.Messenger

            ' Add Eventhandler to handle progress bar events
            AddHandler Base.ProcessProgress, AddressOf ProcesProgressEventhandler

            Text = Base.SerialNo() & " " & Base.ProductName

            ' Initially hide progess bar controls
            HideProgessControls()

            ' Show splash screen for 1 seconds
            ShowSplash(1)

        Catch exp As Exception
            MsgBox("Die Initialisierung des Lohnkompressors ist fehlgeschlagen: " & vbCrLf &
                   exp.Message & vbCrLf &
                   exp.StackTrace, MsgBoxStyle.Critical, "Schwerer Fehler")
            ' Closing runs after a failed start with Base still Nothing, which is why
            ' frmMain_Closing checks Base before removing the handler.
            Me.Close()
        End Try

    End Sub

#End Region

#Region "Toolbar handling"

    Private Sub ToolStripButtonQuit_Click(sender As Object, e As EventArgs) Handles ToolStripButtonQuit.Click
        ' Quit application
        Me.Close()
    End Sub

    Private Sub ToolStripButtonInfo_Click(sender As Object, e As EventArgs) Handles ToolStripButtonInfo.Click
        ' Display splash screen 
        ShowSplash(0)
    End Sub

    Private Sub ToolStripButtonCompress_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCompress.Click

        ' Get initial import file
        Dim IsAllright As Boolean = False
        Dim Stageneinstellung As String
        Dim ProtokollPfad As String = ""
        Dim CompressedWageFileName As String = ""
        Dim showProtocolFile As Boolean = False

        Dim baseWorkSheet As WorkSheet = Nothing
        Dim WageWorkSheets As Generic.List(Of WorkSheet) = Nothing

        Try

            ' Get initial Lohntabelle to import
            Stageneinstellung = GetInitialWageFile(My.Settings.LastImportPath)

            ' An empty string means the file dialog was cancelled, so the run stops and no log is
            ' shown.
            If Stageneinstellung.Length > 0 Then

                ' Get initial directory
                ProtokollPfad = New FileInfo(Stageneinstellung).Directory.FullName()

                ' Update last import path
                My.Settings.LastImportPath = ProtokollPfad

                IsAllright = True

            End If

            ' Check for already running Excel instances of current user
            If Universal.HasExcelInstances(My.User.Name) AndAlso
               Base.Messenger.Message(MessageKey.XLExcelInstances).Show() <> MsgBoxResult.Ok Then
                IsAllright = False
            End If

            ' Read all Wage XLS worksheets from imprt file
            If IsAllright Then
                WageWorkSheets = GetWageWorkSheets(Stageneinstellung)
                ' Nothing and an empty list mean different things. An empty list means the file
                ' was read but has no wage sheet, and the log is still shown. Nothing means
                ' reading failed and GetWageWorkSheets already showed the message.
                If WageWorkSheets IsNot Nothing AndAlso Not WageWorkSheets.Any() Then
                    Messenger.Message(MessageKey.XLNoWageWorksheetFound).Show(Stageneinstellung)
                    IsAllright = False
                    showProtocolFile = True
                End If
                ' Reading failed, the problem has already been reported
                If WageWorkSheets Is Nothing Then
                    IsAllright = False
                End If
            End If

            ' Get Lohntabelle worksheet ueber Maske waehlen lassen
            If IsAllright Then
                ' Reached only with at least one wage sheet, which GetBaseWorkSheet relies on.
                baseWorkSheet = GetBaseWorkSheet(Stageneinstellung, WageWorkSheets)
                If baseWorkSheet Is Nothing Then
                    IsAllright = False
                End If
            End If

            If IsAllright Then

                ' Use try Catch obly to catch process errors.
                ' Programming errors are allowed to end the application.
                ' During app test time and release one,
                ' the My.Application.UnhandledException event will catch Programming errors
                ShowProgessControls()
                showProtocolFile = True
                CompressedWageFileName = Base.CompressWorkSheets(baseWorkSheet)
                HideProgessControls()

            End If

            ' The three checks exclude each other, so exactly one closing message is shown: no
            ' warnings and no errors, warnings only, or any error.
            If IsAllright Then
                If Not Base.Log().HasWarnings() AndAlso
                   Not Base.Log().HasErrors() Then
                    Messenger.Message(MessageKey.InfoCompressionCompleted).Show(CompressedWageFileName)
                End If
                If Base.Log().HasWarnings() AndAlso
                   Not Base.Log().HasErrors() Then
                    Messenger.Message(MessageKey.WarnCompressionCompleted).Show(CompressedWageFileName)
                End If
                If Base.Log().HasErrors() Then
                    Messenger.Message(MessageKey.ProblemsInCompression).Show(CompressedWageFileName)
                End If
            End If

            If showProtocolFile Then
                ' Not reached when an exception is caught below, so a failed compression shows its
                ' message but opens no log.
                ShowProtocol(ProtokollPfad)
            End If

        Catch exp As XLSTerminationException
            ' The terminatuion execption just tells the user, what has happened.
            Messenger.Message(MessageKey.XLTermination).Show(exp.Message)
        Catch exp As XLSReadException
            ' The read exeption tells what has gone wrond and information
            ' about the progress settings of Base()
            Messenger.Message(MessageKey.XLSReadException).Show(exp.Message)
        Catch exp As XLSWriteException
            ' The write exeption tells what has gone wrond and information
            ' about the progress settings of Base()
            Messenger.Message(MessageKey.XLSWriteException).Show(exp.Message)
        Catch exp As Exception
            Messenger.Message(MessageKey.NoClassify).Show(exp.Message)
        Finally
            ' Hides the progress controls even when the compression throws.
            HideProgessControls()
        End Try

    End Sub

    Private Sub frmMain_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Close was triggert by code or by user. Remove 
        ' Eventhandler to avoid memory leak problems
        If Base IsNot Nothing Then
            ' Base keeps a reference to this form through the handler, so it is removed when the
            ' form closes.
            RemoveHandler Base.ProcessProgress, AddressOf ProcesProgressEventhandler
        End If
    End Sub

    ''' <summary>
    ''' Tries to open manual
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolStripButtonManual_Click(sender As Object, e As EventArgs) Handles ToolStripButtonManual.Click
        Try
            ' Opens the manual with the system's default handler for the link. If that fails, only
            ' a message is shown.
            System.Diagnostics.Process.Start("https://manuals.example/lohnkompressor/index.html")
        Catch exp As Exception
            ' Show toolbar expceptions in toolbar Handler
            If Messenger IsNot Nothing Then
                Messenger.Message(MessageKey.UnableToOpenManual).Show(exp.Message)
            End If
        End Try
    End Sub

#End Region

#Region "Form handling"

    ''' <summary>
    ''' Shows form, that lets the user select a a worksheet as base
    ''' worksheet. The property baseWorkSheet is set to this selected 
    ''' workwheet, if one is selected
    ''' </summary>
    ''' <param name="importFileName">Aktuell bearbeitetes Import file</param>
    ''' <param name="baseWorkSheets">Liste der Worksheetz, die als Basis verwendet werden sollen</param>
    ''' <returns>Ausgewaehltes Arbeitsblatt im Exel File</returns>
    ''' <remarks></remarks>
    Private Function GetBaseWorkSheet(importFileName As String,
                                      baseWorkSheets As Generic.List(Of WorkSheet)) As WorkSheet

        Dim messengerResult As DialogResult
        Dim baseWorkSheet As WorkSheet = Nothing

        ' A single wage sheet is taken directly without showing the selection dialog.
        If baseWorkSheets.Count = 1 Then
            baseWorkSheet = baseWorkSheets(0)
        Else


            ' Maske anzeigen
            Using frmMask As New dlgGetBaseWorkSheet(importFileName, baseWorkSheets, Me.Messenger)
                messengerResult = frmMask.ShowDialog()
                ' Any result other than OK returns Nothing, and the caller then stops the run.
                If messengerResult = DialogResult.OK Then
                    baseWorkSheet = frmMask.BaseWorkSheet
                End If
            End Using

        End If

        Return baseWorkSheet

    End Function

    Private Function GetWageWorkSheets(importFileName As String) As Generic.List(Of WorkSheet)

        ' Get names and instances of worksheets that regard a Lohntabelle
        Dim WageWorkSheet As Generic.List(Of WorkSheet) = Nothing

        Try

            ShowProgessControls()
            WageWorkSheet = Base.GetWageWorkSheets(importFileName)
            HideProgessControls()

        Catch exp As XLSTerminationException

            Base.Messenger.Message(MessageKey.SearchWageWorkSheets).Show(exp.Message)

        Catch exp As Exception
            ' Unexpected program error
            Base.Messenger.Message(MessageKey.SearchWageWorkSheetsError).Show(exp.Message)

        Finally
            ' Also runs after an exception, which is then reported and turned into a Nothing
            ' return.
            HideProgessControls()
        End Try

        Return WageWorkSheet

    End Function

    ''' <summary>
    ''' Starts the systems standard viewer and displays
    ''' the protocol file of the compression process
    ''' </summary>
    ''' <param name="importPath">Verzeichnis, in das das Protokoll geschrieben wird</param>
    ''' <remarks></remarks>
    Private Sub ShowProtocol(importPath As String)
        Try
            ' Create protocol file
            Dim LogFileName As String = Base.Log().LogToFile(importPath)


            ' LogToFile returns an empty name when the log has no entries, so no file was written.
            If LogFileName.Length = 0 Then
                Messenger.Message(
                                  MessageKey.ProtocolFileNotFound).Show()
            Else
                ' Open file in standard viewer
                Process.Start(LogFileName)
            End If

        Catch exp As Exception
            Messenger.Message(MessageKey.UnableToShowProtocol).Show(exp.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Zeigt den Fortschrittsbalken an
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowProgessControls()
        LabelProgress.Visible = True
        ' The work runs synchronously on the UI thread, so Refresh paints the label at once
        ' instead of waiting for the message loop.
        LabelProgress.Refresh()
        TextBoxProgress.Visible = True
        TextBoxProgress.Text = ""
    End Sub

    ''' <summary>
    ''' Versteckt den Fortschrittsbalken
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HideProgessControls()
        LabelProgress.Visible = False
        LabelProgress.Refresh()
        TextBoxProgress.Visible = False
    End Sub

    ''' <summary>
    ''' Findet und prüft die anfängliche Lohndatei vor: Verzeichnis
    ''' existiert? Datei gewählt?
    ''' </summary>
    ''' <param name="lastImportPath">letztes Importverzeichnis, aus den alten User Settings</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetInitialWageFile(lastImportPath As String) As String

        Dim InitPath As String

        Using InitialWageFile As New OpenFileDialog()

            InitPath = ""

            InitialWageFile.Title = "Basis-Lohntabelle auswählen"
            InitialWageFile.Filter = Base.ExcelFilesFilter
            InitialWageFile.CheckFileExists = True
            InitialWageFile.Multiselect = False

            ' Does the default path exist?
            If Directory.Exists(lastImportPath) Then
                InitialWageFile.InitialDirectory = My.Settings.LastImportPath
            Else
                ' default path do not exist any more. Let the windows
                ' Set the path. This may happen if somebody changes users
                ' or network drives change their names
            End If

            ' Open form and get the initivial Lohdatei name
            If InitialWageFile.ShowDialog() = DialogResult.OK Then
                ' Stays empty on Cancel, and the caller treats that as no file chosen.
                InitPath = InitialWageFile.FileName
            End If

        End Using

        Return InitPath

    End Function

    ''' <summary>
    ''' Shows splashscreen for AutoClosSeconds or until
    ''' It´s closed
    ''' </summary>
    ''' <param name="AutoCloseSeconds"></param>
    ''' <remarks></remarks>
    Private Sub ShowSplash(AutoCloseSeconds As Integer)

        Dim Splash As New SplashForm(
                                   Base.ProductName,
                                   Base.SerialNo,
                                   Base.ProgramVersion,
                                   Base.DataBaseVersion,
                                   Base.ReleaseInfo,
                                   AutoCloseSeconds,
                                   Base.LicenceInfo,
                                   "ohne Datenbank"
                                   )

        Splash.ShowDialog()
        Splash.Dispose()


    End Sub

    ''' <summary>
    ''' Shows and Resets the progress bar
    ''' </summary>
    ''' <param name="message"></param>
    ''' <remarks></remarks>
    Friend Sub ProcesProgressEventhandler(message As String)

        ' Refresh makes each progress message visible while the synchronous work still blocks the
        ' message loop.
        TextBoxProgress.Text = message
        TextBoxProgress.Refresh()

    End Sub

#End Region

End Class

''' <summary>
''' Wraps the log table of Base.DataSet. Levels are stored as CInt(LogLevel).
''' </summary>
Friend Class Log
    Friend ReadOnly Property Base() As Base

    Friend Sub New(baseObject As Base)
        Me.Base = baseObject
    End Sub

    ''' <summary>
    ''' Returns, wheter the localObjects log contains at least one entry
    ''' </summary>
    ''' <returns>True, if at least one entry has been added</returns>
    ''' <remarks></remarks>
    Friend Function HasLogEntries() As Boolean
        Return (Base.DataSet.tabLog.Rows.Count > 0)
    End Function

    ''' <summary>
    ''' Returns, wheter the localObjects log contains at least one error
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function HasErrors() As Boolean
        ' A stored level of 2 counts as an error.
        Return Base.DataSet.tabLog.Where(Function(x) x.Level = 2).Any
    End Function

    ''' <summary>
    ''' Returns, wheter the localObjects log contains at least one warning
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function HasWarnings() As Boolean
        ' A stored level of 1 counts as a warning. A run with both makes HasErrors and HasWarnings
        ' true.
        Return Base.DataSet.tabLog.Where(Function(x) x.Level = 1).Any
    End Function

    Friend Sub AcceptChanges()
        Base.DataSet.tabLog.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Clears the LocalOjects list
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub Clear()
        With Base.DataSet.tabLog
            ' Pending row changes are accepted first, then every row is removed.
            .AcceptChanges()
            .Clear()
        End With
    End Sub

    ''' <summary>
    ''' Adds a new entry to the protocol
    ''' </summary>
    ''' <param name="level"></param>
    ''' <param name="message"></param>
    ''' <remarks></remarks>
    Friend Sub AddLogEntry(level As LogLevel, message As String)
        Dim r As BaseDataSet.tabLogRow

        r = Base.DataSet.tabLog.AddtabLogRow(CInt(level), message)
        ' Each new row is committed at once, so the log table never holds pending changes.
        r.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Logs the progress to file
    ''' </summary>
    ''' <param name="Path">Ueberschreibt ProtokollverzeichnisImportfiles</param>
    ''' <remarks></remarks>
    Friend Function LogToFile(path As String) As String


        Dim ProtocolFile = ""
        Dim ProtocolWriter As StreamWriter = Nothing
        ' Code page 1252 is used for the log file. Characters it cannot represent are written as
        ' replacement characters.
        Dim ProtocolEncoding As Encoding = Encoding.GetEncoding(1252)

        ' With an empty log no file is written and an empty name is returned.
        If Base.DataSet.tabLog.Count > 0 Then

            Try
                ' Set log file name
                ProtocolFile = path & "\LohnkompressorLog " & Format(Now, "dd.MM.yyyy_HH_mm") & ".txt"

                ' Replace an existing log file
                If File.Exists(ProtocolFile) Then
                    File.Delete(ProtocolFile)
                End If

                ' Open file
                ProtocolWriter = New StreamWriter(ProtocolFile, False, ProtocolEncoding)

                ' Write header data
                ProtocolWriter.WriteLine("-----------------------------------------------------------------------------------------------------------------------------")
                ProtocolWriter.WriteLine("Verarbeitungprotokoll Lohnkompressor vom " & Format(Now, "dd.MM.yyy HH:mm:ss"))
                ProtocolWriter.WriteLine("-----------------------------------------------------------------------------------------------------------------------------")
                ProtocolWriter.WriteLine()
                ProtocolWriter.WriteLine()

                ' Loop thru all entries of log table
                For Each r As BaseDataSet.tabLogRow In Base.DataSet.tabLog

                    ' Split each line into single lines
                    Dim Lines As String()
                    ' Only CRLF splits a message. A lone LF stays inside one output line.
                    Lines = r.Message.Split(New String() {vbCrLf}, StringSplitOptions.None)

                    ' Write each line, the first one prefixed with the level
                    For i As Integer = 0 To Lines.Length - 1
                        Dim Linepraefix As String = ""

                        If i = 0 Then
                            ' Levels other than the three listed get no label, only blank padding.
                            Select Case r.Level
                                Case LogLevel.Information
                                    Linepraefix = "Information"
                                Case LogLevel.Warning
                                    Linepraefix = "Warnung"
                                Case LogLevel.Failure
                                    Linepraefix = "Fehler"
                            End Select
                        End If

                        ' Pads to a fixed 15-character column. "Warnung" (7 characters) gets 8
                        ' spaces, and continuation lines get 15 spaces so their text lines up
                        ' under the first line.
                        Linepraefix = Linepraefix.PadRight(15)


                        Dim threeline As String = Linepraefix & Lines(i)
                        ProtocolWriter.WriteLine(threeline)
                    Next

                    ' A blank line separates log entries.
                    ProtocolWriter.WriteLine()

                Next


            Catch exp As Exception
                ' Realy unexpected file error. Pass exeption
                ' to main program
                Throw

            Finally
                ' Also runs when writing fails, so the file handle is released before the
                ' exception reaches the caller.
                If ProtocolWriter IsNot Nothing Then
                    ProtocolWriter.Close()
                    ProtocolWriter.Dispose()
                End If

            End Try

        End If

        Return ProtocolFile

    End Function

End Class
