' Main window of the export tool. On load it creates and initializes the connector and shows a
' splash. It then binds the date boxes, the last-export label and the checked company list to the
' connector's settings row. Toolbar and button handlers all work through that one connector: the
' export button validates, may switch the export format, runs the export and reports the count.
' The company list writes its checked IDs back into the settings row, and a flag stops
' programmatic refills from overwriting the stored selection. On closing, settings are saved only
' if loading completed, and the connector is then disposed.
Option Strict On
Option Explicit On
Imports Ixnovia.Company.JTL.Connector.V1
Imports System.Threading

Public Class frmMain

    ''' <summary>
    ''' Hauptdatenobjekt.
    ''' </summary>
    Private _Connector As clsJTLConnectorBase = Nothing

    ''' <summary>
    ''' Tooltipinstanz
    ''' </summary>
    Private _ToolTip As ToolTip = Nothing

    ''' <summary>
    ''' Statusinstanz
    ''' </summary>
    Private _Errorprovider As ErrorProvider = Nothing

    ''' <summary>
    ''' Zeigt an, das die Anwendung vollstaendig initialisiert wurde.
    ''' </summary>
    Private _Isinitialized As Boolean = False

    ''' <summary>
    ''' Steuert, ob die Validierung der Packageliste aktiv ist
    ''' oder nicht.
    ''' </summary>
    Private _DoValidateEvents As Boolean = False

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        TopLevel = True
        ' KeyPreview lets the form receive key events before the focused control does, which
        ' frmMain_KeyDown needs for the Ctrl+Q shortcut.
        KeyPreview = True
        CenterToScreen()

        _Errorprovider = New ErrorProvider()
        _Errorprovider.BlinkRate = 0
    End Sub

    ''' <summary>
    ''' Init must succeed before the splash, the new-database message and the bindings, because they
    ''' all read connector state. The flags are set last, so any failure leaves _Isinitialized False
    ''' and closing then skips the settings save.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        _Connector = New clsJTLConnectorBase()
        Text = _Connector.ProductName

        'Bei beginn der Ausfuehrung eine Datenbankverbindung anlegen.
        'Dazu gehoert das Anlegen und Anpassen der Datenbank, wenn noetig.
        Try
            _Connector.Init()

            ' Passes 1 as autoCloseSeconds here; the Info button passes 0 for the same dialog.
            ShowSplash(1)

            'Wenn die Datenbank ueber Undo neu angelegt wurde, kann dies in der Info
            'nicht ausgewertet werden, da diese nach dem anlegen der Datenbank
            'startet.
            'Also hier eine Meldung zeigen.
            If _Connector.DataBaseCreated Then
                clsJTLConnectorBase.Messenger.Message(5).Show()
            End If

            'Datenanbindungen erzeugen.
            SetDataBindings()

            _DoValidateEvents = True

            _Isinitialized = True
        Catch ex As Exception
            ' Marks that one of the two known exception types already showed its own message, so
            ' the generic message with the stack trace appears only for any other exception.
            Dim ReportDetalis As Boolean = False
            If TypeOf ex Is clsJTLConnectorBase.ConverterInitFailedException Then
                ReportDetalis = True
                MsgBox("Fehler beim initialisieren des Konverters." & vbNewLine _
                       & "Der Konverter kann nicht gestartet werden!" & vbNewLine _
                       & vbNewLine _
                       & "Details" & vbNewLine _
                       & ex.Message, MsgBoxStyle.Critical, "Schwerer Fehler")
            End If
            If TypeOf ex Is clsJTLConnectorBase.ConverterInitUserAbortedException Then
                ReportDetalis = True
                MsgBox("Abbruch durch Benutzer!", MsgBoxStyle.Exclamation, "Meldung")
            End If
            If Not ReportDetalis Then
                MsgBox("Fehler beim initialisieren der Anwendung." & vbNewLine _
                       & "Der Konverter kann nicht gestartet werden!" & vbNewLine _
                       & vbNewLine _
                       & "Details" & vbNewLine _
                       & ex.Message & vbNewLine _
                       & ex.StackTrace, MsgBoxStyle.Critical, "Schwerer Fehler")
            End If
            ' Closing from Load runs frmMain_FormClosing, which disposes the connector but does
            ' not save, since _Isinitialized is still False.
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each control is bound straight to the single settings row. Clear comes first because adding
    ''' a second binding for the same property would throw if this method ran again.
    ''' </summary>
    Private Sub SetDataBindings()

        Dim DataBindings As ControlBindingsCollection

        DataBindings = TextBoxDateFrom.DataBindings
        DataBindings.Clear()
        ' True enables formatting, so the row's date value and the box text are converted in both
        ' directions.
        DataBindings.Add("Text",
                         _Connector.Settings.SettingsRow,
                         "DateFrom",
                         True)

        DataBindings = TextBoxDateTo.DataBindings
        DataBindings.Clear()
        DataBindings.Add("Text",
                         _Connector.Settings.SettingsRow,
                         "DateTo",
                         True)

        DataBindings = LabelLastExportFile.DataBindings
        DataBindings.Clear()
        ' This is the label's only binding, and ButtonExport_Click relies on that when it calls
        ' DataBindings(0).ReadValue after an export.
        DataBindings.Add("Text",
                         _Connector.Settings.SettingsRow,
                         "LastExportFileName")

        SetJTLMandateList()

    End Sub

    ''' <summary>
    ''' Repeats until the user cancels or enters the matching password; a wrong entry shows message
    ''' 6 and reopens the same dialog instance. On success the connector is switched into internal
    ''' mode and a non-modal window is opened that shares this connector.
    ''' </summary>
    Private Sub ShowImperatorLogin()
        Dim formdlgGetPassword As ixnoviaUniversal.dlgGetPassword
        Dim NewFrmMain As frmInternalFunctions
        Dim loop_again As Boolean

        'Passwort tstellen.
        formdlgGetPassword = New ixnoviaUniversal.dlgGetPassword
        formdlgGetPassword.Prompt = "Passwort interner Bereich:"

        loop_again = True
        While loop_again
            loop_again = False
            formdlgGetPassword.ShowDialog()
            If formdlgGetPassword.DialogResult = Windows.Forms.DialogResult.OK Then
                If formdlgGetPassword.Password <> _Connector.ImperatorPassword Then
                    clsJTLConnectorBase.Messenger.Message(6).Show()
                    loop_again = True
                Else
                    'Internen Modus starten.
                    _Connector.Imperatormodus = True
                    NewFrmMain = New frmInternalFunctions(_Connector)
                    NewFrmMain.Show()
                End If
            End If
        End While
        ' The one dialog instance is reused on every pass of the loop, so it is closed and
        ' disposed only once, after the loop.
        formdlgGetPassword.Close()
        formdlgGetPassword.Dispose()
    End Sub

    ''' <summary>
    ''' Shown modally with this form as owner, so the caller continues only after it closes.
    ''' </summary>
    Private Sub ShowSplash(autoCloseSeconds As Integer)
        Dim frmSplash As Ixnovia.GUI.SplashScreen.SplashForm

        frmSplash = New Ixnovia.GUI.SplashScreen.SplashForm(
            _Connector.ProductName,
            _Connector.SerialNo,
            _Connector.ProgramVersion,
            _Connector.DataBaseVersion,
            _Connector.ReleaseInfo,
            autoCloseSeconds,
            "",
            _Connector.DataPath)

        'Den Dialog anzeigen.
        frmSplash.ShowDialog(Me)
        ' ShowDialog does not dispose the form when it closes, so it is disposed here.
        frmSplash.Dispose()
    End Sub

    Private Sub ToolStripButtonInfo_Click(sender As Object, e As EventArgs) Handles ToolStripButtonInfo.Click
        ShowSplash(0)
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _DoValidateEvents = False

        ' Saving is tied to a completed Load; the null check covers the case where the connector
        ' was never assigned.
        If _Isinitialized Then
            _Connector.Save(False)
        End If

        If _Connector IsNot Nothing Then
            _Connector.Dispose()
        End If

        e.Cancel = False
    End Sub


    Private Sub ToolStripButtonSettings_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSettings.Click
        Dim formDlgSettings As dlgSettings

        ' The dialog edits the shared settings object; only on OK is the company list rebuilt to
        ' match the edited settings.
        formDlgSettings = New dlgSettings(_Connector.Settings)

        If formDlgSettings.ShowDialog() = DialogResult.OK Then
            SetJTLMandateList()
        End If
        formDlgSettings.Close()
        formDlgSettings.Dispose()
    End Sub


    Private Sub frmMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        e.Handled = False
        ' With KeyPreview on, Ctrl+Q arrives here even while a child control has focus, and
        ' Handled keeps the key from reaching that control.
        If (e.KeyCode = Keys.Q And e.Control) Then
            e.Handled = True
            ShowImperatorLogin()
        End If
    End Sub

    Private Sub ToolStripButtonClose_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClose.Click
        'Die Anwendung schliessen.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Three gates in order: connector validation, where MessageID -1 means valid, then the format
    ''' check, then the export. Example: a result naming "DateTo" shows its message, focuses
    ''' TextBoxDateTo and runs no export.
    ''' </summary>
    Private Sub ButtonExport_Click(sender As Object, e As EventArgs) Handles ButtonExport.Click
        Dim startExport As Boolean
        Dim invalidControl As Control
        Dim validateResult As clsJTLConnectorBase.ValidateResult

        startExport = True
        validateResult = _Connector.Validate()

        If validateResult.MessageID <> -1 Then

            clsJTLConnectorBase.Messenger.Message(validateResult.MessageID).Show()

            'Fokus auf das fehlerhafte Feld stellen ...
            If validateResult.InvalidFieldName.Trim.Length > 0 Then
                invalidControl = Nothing

                Select Case validateResult.InvalidFieldName
                    Case "DateFrom"
                        invalidControl = TextBoxDateFrom

                    Case "DateTo"
                        invalidControl = TextBoxDateTo
                End Select

                If invalidControl IsNot Nothing Then
                    invalidControl.Focus()
                End If
            End If

            startExport = False
        End If

        'CSV geht nicht. Wenn eingestellt, fragen ob CSV nach SimpleXML geaendert werden darf.
        If startExport Then
            ' Format 0 is not exported. Answering message 985 with OK changes the stored format to
            ' 1 in the settings row, which is saved with it on close; any other answer cancels the
            ' export.
            If _Connector.Settings.SettingsRow.ExportFormat = 0 Then
                If clsJTLConnectorBase.Messenger.Message(985).Show() = MsgBoxResult.Ok Then
                    _Connector.Settings.SettingsRow.ExportFormat = 1
                Else
                    startExport = False
                End If
            End If
        End If

        If startExport Then

            ' Swaps the last-file labels for a status text until the export returns.
            LabelLastExportFile.Visible = False
            LabelLastExportFileInfo.Visible = False
            LabelExportInfo.Visible = True
            LabelExportInfo.Text = (If(_Connector.ExportOnlyExternalDocuments,
                                       "",
                                       "Ausgangsrechnungen / Gutschriften / ") &
                                    "Externe Belege werden abgerufen ...")

            ' Refresh repaints at once so the status text is visible before the blocking export
            ' call; the sleep holds that state for one second first.
            Me.Refresh()

            Thread.Sleep(1000)

            Try
                Dim exportResult As clsJTLConnectorBase.ExportJTLInvoicesResult

                exportResult = _Connector.ExportJTLInvoices()

                LabelLastExportFile.Visible = True
                LabelLastExportFileInfo.Visible = True
                LabelExportInfo.Visible = False
                LabelExportInfo.Text = ""
                Me.Refresh()

                ' A count of zero shows message 21 only, and the label binding is not re-read.
                If exportResult.InvoicesCount = 0 Then
                    clsJTLConnectorBase.Messenger.Message(21).Show()
                End If

                If exportResult.InvoicesCount > 0 Then
                    ' The message ID depends on ExportOnlyExternalDocuments, and the count is
                    ' passed as text. The label is bound straight to the row, so ReadValue is
                    ' called by hand to pull the new LastExportFileName.
                    clsJTLConnectorBase.Messenger.Message(If(_Connector.ExportOnlyExternalDocuments, 984, 22)).Show(exportResult.InvoicesCount.ToString)
                    'Zuletzt erstellte Datei anzeigen.
                    LabelLastExportFile.DataBindings(0).ReadValue()
                End If
            Catch ex As Exception
                ' Restores the labels exactly as on success, so the form does not stay in its busy
                ' state after a failed export.
                LabelLastExportFile.Visible = True
                LabelLastExportFileInfo.Visible = True
                LabelExportInfo.Visible = False
                LabelExportInfo.Text = ""

                clsJTLConnectorBase.Messenger.Message(23).Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub ComboBoxJTLMandates_GotFocus(sender As Object, e As EventArgs)

        SetJTLMandateList()

    End Sub


    ''' <summary>
    ''' One handler serves both date boxes and the company list; the fixed highlight colour is reset
    ''' to the window colour by TextBox_LostFocus.
    ''' </summary>
    Private Sub TextBox_GotFocus(sender As Object, e As EventArgs) _
            Handles TextBoxDateFrom.GotFocus,
                    TextBoxDateTo.GotFocus,
                    ListBoxJTLMandates.GotFocus
        Dim focusColor As Color
        If sender IsNot Nothing Then
            focusColor = Color.FromArgb(221, 181, 186)
            CType(sender, Control).BackColor = focusColor
        End If
    End Sub

    Private Sub TextBox_LostFocus(sender As Object, e As EventArgs) _
            Handles TextBoxDateFrom.LostFocus,
                    TextBoxDateTo.LostFocus,
                    ListBoxJTLMandates.LostFocus

        If sender IsNot Nothing Then
            CType(sender, Control).BackColor = SystemColors.Window
        End If
    End Sub

    ''' <summary>
    ''' True while SetJTLMandateList fills and checks the list, so the SelectedIndexChanged events
    ''' it triggers do not write a partial selection into JTLCompanyIDs.
    ''' </summary>
    Private _InitializingListBoxCompanies As Boolean = False

    ''' <summary>
    ''' Rebuilds the checked list from the connector's company rows and restores checks from the
    ''' comma-separated JTLCompanyIDs setting. Example: setting "3,7" with companies 1, 3 and 5
    ''' checks only company 3, and 7 is ignored. After the manual handler call at the end, the
    ''' setting becomes "3".
    ''' </summary>
    Private Sub SetJTLMandateList()
        _InitializingListBoxCompanies = True

        ' Detaching the old source first means an empty or failing result leaves an empty list
        ' with the prompt text.
        ListBoxJTLMandates.DataSource = Nothing
        ListBoxJTLMandates.Text = "Firma auswählen"

        Dim items() As String
        Dim itemIDs As List(Of Integer)
        Dim selectionApplied As Boolean

        Try
            Dim companies As List(Of dtsDataBase.tabJTLCompaniesRow)
            companies = _Connector.MandateList()
            If companies IsNot Nothing AndAlso companies.Count > 0 Then

                selectionApplied = False

                With ListBoxJTLMandates

                    .DataSource = companies
                    .DisplayMember = "CompanyName"
                    .ValueMember = "CompanyID"

                    ' A single company is always selected and checked, whatever the stored setting
                    ' says.
                    If companies.Count = 1 Then
                        ListBoxJTLMandates.SelectedIndex = 0
                        ListBoxJTLMandates.SetItemChecked(0, True)
                        selectionApplied = True
                    Else

                        ' RemoveEmptyEntries makes an empty setting yield no IDs; a non-numeric
                        ' entry makes CInt throw, which lands in the Catch and shows the
                        ' no-connection text.
                        items = _Connector.Settings.SettingsRow.JTLCompanyIDs.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                        itemIDs = items.Select(Function(id As String) CInt(id)).ToList

                        For i As Integer = 0 To ListBoxJTLMandates.Items.Count - 1

                            With CType(ListBoxJTLMandates.Items(i), dtsDataBase.tabJTLCompaniesRow)
                                If itemIDs.Contains(.CompanyID) Then
                                    ListBoxJTLMandates.SetItemChecked(i, True)
                                    selectionApplied = True
                                Else
                                    ListBoxJTLMandates.SetItemChecked(i, False)
                                End If
                            End With
                        Next

                    End If

                End With

                ' When no stored ID matched any company, the selection is cleared and the prompt
                ' is shown again.
                If Not selectionApplied Then
                    ListBoxJTLMandates.SelectedItem = Nothing
                    ListBoxJTLMandates.Text = "Firma auswählen"
                End If

            End If
        Catch ex As Exception
            ' On any failure, including one from MandateList, the flag is reset and the method
            ' leaves before the manual handler call, so JTLCompanyIDs keeps its stored value.
            ListBoxJTLMandates.Text = "Auswahl nicht möglich - Keine Verbindung zur JTL-Datenbank."
            _InitializingListBoxCompanies = False
            Exit Sub
        End Try

        'Unsauber - Der selectionchanged hat nicgt funktioniert.
        _InitializingListBoxCompanies = False
        ' Runs the handler once by hand after the flag is cleared, so JTLCompanyIDs matches the
        ' checked items. If there are no companies, nothing is checked and
        ' JTLCompanyIDs becomes an empty string.
        ListBoxJTLMandates_SelectedIndexChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Writes the checked companies back as a comma-joined string sorted by ID. Example: checked
    ''' IDs 7 and 3 give "3,7", and nothing checked gives an empty string.
    ''' </summary>
    Private Sub ListBoxJTLMandates_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles ListBoxJTLMandates.SelectedIndexChanged

        Dim DoUpdateSettings As Boolean = True

        If _InitializingListBoxCompanies Then
            DoUpdateSettings = False
        End If

        If DoUpdateSettings Then

            Dim indexCollection As CheckedListBox.CheckedIndexCollection
            Dim selectedIndex As Integer
            Dim queryResult As IEnumerable(Of String)

            ' Without multi-select, every checked index other than the currently selected one is
            ' unchecked, so at most the selected item stays checked.
            If Not _Connector.Settings.SettingsRow.AllowMultiSelect Then

                selectedIndex = ListBoxJTLMandates.SelectedIndex

                indexCollection = ListBoxJTLMandates.CheckedIndices
                For Each index As Integer In indexCollection
                    If index <> selectedIndex Then
                        ListBoxJTLMandates.SetItemChecked(index, False)
                    End If
                Next
            End If

            queryResult = From item
                      In ListBoxJTLMandates.CheckedItems.Cast(Of dtsDataBase.tabJTLCompaniesRow)
                      Order By item.CompanyID
                      Select CStr(item.CompanyID)

            _Connector.Settings.SettingsRow.JTLCompanyIDs = String.Join(",", queryResult)
            ' AcceptChanges marks the row as unchanged right after the new ID string is stored.
            _Connector.Settings.SettingsRow.AcceptChanges()
        End If
    End Sub

    Private Sub ToolStripButtonHelp_Click(sender As Object, e As EventArgs) Handles ToolStripButtonHelp.Click
        Dim url As String

        url = "https://manuals.ixnovia.example/jtlconnector/"
        Try
            ' Process.Start hands the address to the system's default handler. On failure, message
            ' 34 shows the address together with the error text.
            System.Diagnostics.Process.Start(url)
        Catch ex As Exception
            clsJTLConnectorBase.Messenger.Message(34).Show(url, ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButtonSupport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSupport.Click
        Dim url As String

        url = "https://get.teamviewer.com/ixnovia"
        Try
            ' Same pattern as the help button, with message 35 reporting the address and the error
            ' text.
            System.Diagnostics.Process.Start(url)
        Catch ex As Exception
            clsJTLConnectorBase.Messenger.Message(35).Show(url, ex.Message)
        End Try
    End Sub

End Class
