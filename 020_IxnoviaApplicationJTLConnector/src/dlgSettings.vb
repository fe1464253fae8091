' Edits connection and export settings held in a clsSettings row through a dialog whose text boxes
' and checkbox are data-bound to that row. When the form is shown it binds the controls, attaches
' tooltips and runs a silent validation pass so error icons appear at once. Each field is checked
' by clsSettings.Validate, which marks problems on the shared ErrorProvider and returns a message
' ID, with -1 meaning valid. OK commits the row's pending changes and Cancel rolls them back to
' the state captured when binding began.
Imports System.ComponentModel

Friend Class dlgSettings


#Region " Deklaration "
  ''' <summary>
  ''' Supplies the SettingsRow that every binding, validation and accept/reject call works on.
  ''' </summary>
  Private _Settings As clsSettings = Nothing
  Private _ToolTip As ToolTip = Nothing
  Private _Errorprovider As ErrorProvider = Nothing
  ''' <summary>
  ''' When False, both SetErrors and IsFormValid skip all checks and return -1.
  ''' </summary>
  Private _DoValidateEvents As Boolean = True
#End Region 'Deklaration

#Region " Konstruktor "
  Friend Sub New(ByVal Settings As clsSettings)

    ' Dieser Aufruf ist für den Designer erforderlich.
    InitializeComponent()

    ' Initialisierungen nach dem InitializeComponent()-Aufruf.
    _Settings = Settings

    _Errorprovider = New ErrorProvider()
    ' NeverBlink keeps the error icon steady, as a blink rate of 0 does on Windows (Mono's ErrorProvider throws on 0).
    _Errorprovider.BlinkStyle = ErrorBlinkStyle.NeverBlink


  End Sub 'New
#End Region 'Konstruktor

#Region " Private Methoden "
  Private Sub SetDataBindings()
    ' Accepting here sets the baseline that Cancel_Button_Click's RejectChanges returns to, so
    ' cancelling discards only edits made while the dialog was open.
    _Settings.SettingsRow.AcceptChanges()

    With TextBoxSQLServerName.DataBindings
      ' Clearing first keeps a second Shown event from adding a second binding for the same
      ' property, which Windows Forms refuses.
      .Clear()
      .Add("Text", _Settings.SettingsRow, "SQLServerName")
    End With

    With TextBoxSQLDatabaseName.DataBindings
      .Clear()
      .Add("Text", _Settings.SettingsRow, "SQLDatabaseName")
    End With

    With TextBoxUserName.DataBindings
      .Clear()
      .Add("Text", _Settings.SettingsRow, "UserName")
    End With

    With TextBoxPassword.DataBindings
      .Clear()
      .Add("Text", _Settings.SettingsRow, "Password")
    End With

    With TextBoxConnectionTimeout.DataBindings
      .Clear()
      .Add("Text", _Settings.SettingsRow, "ConnectionTimeout")
    End With


    With TextBoxExportPath.DataBindings
      .Clear()
      .Add("Text", _Settings.SettingsRow, "ExportPath")
    End With

    With CheckBoxZipFile.DataBindings
      .Clear()
      .Add("Checked", _Settings.SettingsRow, "ZipFile")
    End With


  End Sub


  Private Sub SetToolTips()
    _ToolTip = New ToolTip()

    _ToolTip.SetToolTip(TextBoxSQLServerName, "Name bzw. IP-Name der SQL-Server-Instanz, die die JTL-Datenbank enthält")
    _ToolTip.SetToolTip(TextBoxSQLDatabaseName, "Name der JTLDatenbank")
    _ToolTip.SetToolTip(TextBoxUserName, "Name des Benutzers, mit dem sich der Konnektor am SQL-Server anmeldet (SQL-Authentifizierung")
    _ToolTip.SetToolTip(TextBoxPassword, "Passwort des Benutzers, falls vorhanden")
    _ToolTip.SetToolTip(TextBoxConnectionTimeout, "Max. Zeit in Sekunden, die auf die Antwort des SQL-Servers gewartet werden darf (min. 5, max. 36.000 Sekunden)")

    _ToolTip.SetToolTip(TextBoxExportPath, "Verzeichnis, in dem der Konnektor die von ihm erzeugten Dateien ablegen soll")


  End Sub
#End Region 'Private Methoden

#Region " Event-Handler "
  Private Sub ButtonSQLServerWizard_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSQLServerWizard.Click
    Dim SQLServerWizard As dlgSQLServerWizard = Nothing

    SQLServerWizard = New dlgSQLServerWizard(_Settings.Parent)
    If SQLServerWizard.ShowDialog() = DialogResult.OK Then
      TextBoxSQLServerName.Text = SQLServerWizard.SelectedSQLServerName
      ' Setting Text in code does not push the value into the row until validation runs, so
      ' WriteValue stores it now; index 0 is the single binding added in SetDataBindings.
      TextBoxSQLServerName.DataBindings(0).WriteValue()
    End If
    SQLServerWizard.Close()
    SQLServerWizard.Dispose()
    SQLServerWizard = Nothing
  End Sub

  Private Sub ButtonExportPath_Click(sender As System.Object, e As System.EventArgs) Handles ButtonExportPath.Click
    Dim Browser As New FolderBrowserDialog

    Dim InitialDir As String = TextBoxExportPath.Text.Trim()
    If InitialDir.Length > 0 Then
      ' A missing folder falls back to an empty SelectedPath, so the browser opens at its default
      ' location.
      If IO.Directory.Exists(InitialDir) = False Then
        InitialDir = ""
      End If
    End If

    Browser.SelectedPath = InitialDir
    Browser.ShowNewFolderButton = True
    Browser.Description = "Exportpfad auswählen"
    If Browser.ShowDialog = DialogResult.OK Then
      TextBoxExportPath.Text = Browser.SelectedPath
      ' Focus never left the box, so the validator is called by hand to refresh the error icon for
      ' the chosen path.
      TextBox_Validating(TextBoxExportPath, New System.ComponentModel.CancelEventArgs)
      TextBoxExportPath.DataBindings(0).WriteValue()
    End If
    Browser.Dispose()
  End Sub

 
  Private Sub ButtonTestConnection_Click(sender As System.Object, e As System.EventArgs) Handles ButtonTestConnection.Click
    ' Validates all form controls without message boxes; -1 means none reported an error, and only
    ' then is a connection tried.
    If SetErrors(Nothing) = -1 Then

      Try
        ' Opens a connection with a fixed timeout of 5, not the value in TextBoxConnectionTimeout;
        ' the Using block disposes it immediately after the success message.
        Using MyConnection = New Ixnovia.Company.JTL.Connector.Connector(TextBoxSQLServerName.Text, _
                                                                        TextBoxSQLDatabaseName.Text, _
                                                                        TextBoxUserName.Text, _
                                                                        TextBoxPassword.Text, _
                                                                        5)
          clsJTLConnectorBase.Messenger.Message(13).Show()
        End Using
      Catch ex As Exception
        clsJTLConnectorBase.Messenger.Message(14).Show(ex.Message)
      End Try

    Else
      ' Shown instead of a connection attempt when any field failed validation.
      clsJTLConnectorBase.Messenger.Message(12).Show()
    End If
  End Sub


#End Region 'Event-Handler


#Region " ObjectFrame "
  Private Sub Einstellungen_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
    ' Bindings are set before the silent validation so the checked text boxes already show the
    ' row's values.
    SetDataBindings()
    SetToolTips()
    SetErrors(Nothing)
  End Sub

  Private Sub TextBox_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles TextBoxSQLServerName.Validating, _
                                                                                                          TextBoxSQLDatabaseName.Validating, _
                                                                                                          TextBoxUserName.Validating, _
                                                                                                          TextBoxConnectionTimeout.Validating, _
                                                                                                          TextBoxExportPath.Validating
    ' Focus may always leave the box, even on invalid input; the problem is shown through the
    ' error provider and a message instead.
    e.Cancel = False
    IsFormValid(True, CType(sender, Control))

  End Sub
  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

    ' Commits the edited values as the row's new baseline.
    _Settings.SettingsRow.AcceptChanges()
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    ' Restores the values the row held at its last AcceptChanges.
    _Settings.SettingsRow.RejectChanges()
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

#End Region

#Region " validation "
  Friend Function SetErrors(ByVal Controls As System.Windows.Forms.Control.ControlCollection) As Integer
    Dim MessageNumber As Integer = -1
    Dim DoValidate As Boolean = True

    If _DoValidateEvents = False Then
      DoValidate = False
    End If

    If DoValidate = True Then
      ' Only the controls directly in the collection are visited; a container is passed to
      ' IsFormValid as a whole, which skips it.
      If Controls Is Nothing Then Controls = Me.Controls

      For Each MyControl As Control In Controls
        Dim Number As Integer = IsFormValid(False, MyControl)
        If Number <> -1 Then
          ' Each failing control overwrites the result, so the ID returned is that of the last
          ' failing control in collection order.
          MessageNumber = Number
        End If
      Next

    End If
    Return MessageNumber
  End Function

  Private Function IsFormValid(ByVal fShowMsg As Boolean, ByVal Control As Control) As Integer
    Dim MessageNumber As Integer = -1
    Dim DoValidate As Boolean = True

    If _DoValidateEvents = False Then
      DoValidate = False
    End If

    If DoValidate = True Then
      ' Labels, buttons and other non-input controls yield -1 without reaching
      ' clsSettings.Validate.
      If Not (TypeOf (Control) Is TextBox) And Not (TypeOf (Control) Is CheckBox) Then
        DoValidate = False
      End If
    End If

    If DoValidate = True Then
      ' fShowMsg is True from the Validating handler and False from SetErrors, so a message box
      ' appears only when the user leaves a single field.
      MessageNumber = _Settings.Validate(Control, _Errorprovider, fShowMsg).MessageID
    End If

    Return MessageNumber
  End Function
#End Region 'validation

#Region "properties"
  ''' <summary>
  ''' Gives callers the same clsSettings instance passed to the constructor, including the row edits
  ''' accepted or rejected here.
  ''' </summary>
  Friend ReadOnly Property LogicObject() As clsSettings
    Get
      Return _Settings
    End Get
  End Property
#End Region 'properties

End Class
