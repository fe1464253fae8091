''' <summary>
''' Lets a user view and toggle internal switches of the clsJTLConnectorBase passed to the
''' constructor and run maintenance actions on it. Shown copies four flags from the connector into
''' check boxes, and each check box's CheckedChanged handler writes its state straight back, so
''' there is no separate save step. Buttons open the table browser, copy the SQL protocol to the
''' clipboard, or decrypt a chosen NREI file. Closing the form resets Imperatormodus to False.
''' </summary>
Friend Class frmInternalFunctions

    Private _Connector As clsJTLConnectorBase = Nothing

    ''' <summary>
    ''' The connector is kept for every handler and is used without a null check, so it must not be
    ''' Nothing.
    ''' </summary>
    Friend Sub New(Connector As clsJTLConnectorBase)

        InitializeComponent()
        Me._Connector = Connector
        Me.CenterToScreen()
        Me.TopLevel = True

    End Sub

    Private Sub frmInternalFunctions_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Assigning Checked raises the matching CheckedChanged handler when the value differs, and
        ' that handler only writes the same value back to the connector.
        Me.CheckBoxExportOnlyRawData.Checked = Me._Connector.ExportOnlyRawData
        Me.CheckBoxEncryptExportFile.Checked = Me._Connector.EncryptExportFile
        Me.CheckBoxAllowMultiSelect.Checked = Me._Connector.Settings.SettingsRow.AllowMultiSelect
        Me.CheckBoxOnlyExternalDocuments.Checked = Me._Connector.ExportOnlyExternalDocuments
    End Sub

    Private Sub ButtonDataSet_Click(sender As Object, e As EventArgs) Handles ButtonDataSet.Click
        ' ShowDialog blocks until the table browser closes, and a form shown modally is not
        ' disposed on close, hence the explicit Close and Dispose.
        With New frmInternalTables(_Connector)
            .ShowDialog()
            .Close()
            .Dispose()
        End With
        ' Commits any row edits made in the browser's grid, so every row state in the DataSet
        ' becomes Unchanged.
        _Connector.DataBase.AcceptChanges()
    End Sub


    Private Sub frmInternalFunctions_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs for every way the form is closed, so leaving the form always clears Imperatormodus.
        _Connector.Imperatormodus = False
    End Sub

    Private Sub CheckBoxExportOnlyRawData_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxExportOnlyRawData.CheckedChanged
        _Connector.ExportOnlyRawData = CheckBoxExportOnlyRawData.Checked
    End Sub

    Private Sub CheckBoxEncryptExportFile_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxEncryptExportFile.CheckedChanged
        _Connector.EncryptExportFile = CheckBoxEncryptExportFile.Checked
    End Sub

    Private Sub CheckBoxAllowMultiSelect_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAllowMultiSelect.CheckedChanged
        ' Unlike the other three flags, this one is stored in the settings row and not on the
        ' connector itself.
        _Connector.Settings.SettingsRow.AllowMultiSelect = CheckBoxAllowMultiSelect.Checked
    End Sub

    Private Sub CheckBoxOnlyExternalDocuments_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOnlyExternalDocuments.CheckedChanged
        _Connector.ExportOnlyExternalDocuments = CheckBoxOnlyExternalDocuments.Checked
    End Sub

    Private Sub ButtonCopySQLProtocolToClipboard_Click(sender As Object, e As EventArgs) Handles ButtonCopySQLProtocolToClipboard.Click
        Try
            ' Any clipboard failure lands in the Catch and is shown as a warning instead of
            ' escaping the click handler.
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(_Connector.SQLTransactProtocol)
            MsgBox("SQLProtokoll wurde in die Zwischenablage gestellt!")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub ButtonDecryptJTLFile_Click(sender As Object, e As EventArgs) Handles ButtonDecryptJTLFile.Click
        Dim ofdNREI As System.Windows.Forms.OpenFileDialog = Nothing
        Dim strFilename As String = ""
        Dim blnCanceled As Boolean = False

        'NREI-Dateien:
        ofdNREI = New System.Windows.Forms.OpenFileDialog
        ofdNREI.Title = "JTL - NREI - Datei auswählen"
        ofdNREI.Filter = "NREI-Dateien (*.nrei)|*.nrei"
        ofdNREI.Multiselect = False
        ofdNREI.CheckFileExists = True
        If ofdNREI.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strFilename = ofdNREI.FileName
            ' Despite its name, blnCanceled becomes True only when a file was confirmed with OK,
            ' and it gates the decryption below.
            blnCanceled = True
        End If
        Call ofdNREI.Dispose()
        ofdNREI = Nothing

        If blnCanceled Then
            Try
                Dim num As Integer
                num = Me._Connector.DecryptInvoiceNREIFile(strFilename)
                ' The number returned by DecryptInvoiceNREIFile is shown as text through message
                ' 983, while failures go to message 981 with the exception text and stack trace.
                clsJTLConnectorBase.Messenger.Message(983).Show(num.ToString)
            Catch ex As Exception
                clsJTLConnectorBase.Messenger.Message(981).Show(ex.Message & vbNewLine & ex.StackTrace)
            End Try
        End If

    End Sub

End Class
