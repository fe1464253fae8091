<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSettings
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgSettings))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBoxZipFile = New System.Windows.Forms.CheckBox()
        Me.TextBoxSQLServerName = New System.Windows.Forms.TextBox()
        Me.TextBoxSQLDatabaseName = New System.Windows.Forms.TextBox()
        Me.TextBoxUserName = New System.Windows.Forms.TextBox()
        Me.TextBoxPassword = New System.Windows.Forms.TextBox()
        Me.TextBoxExportPath = New System.Windows.Forms.TextBox()
        Me.ButtonExportPath = New System.Windows.Forms.Button()
        Me.ButtonTestConnection = New System.Windows.Forms.Button()
        Me.ButtonSQLServerWizard = New System.Windows.Forms.Button()
        Me.TextBoxConnectionTimeout = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CausesValidation = False
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(676, 319)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 27)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.CausesValidation = False
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 27)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Abbrechen"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(151, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "SQL-Server:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(152, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Datenbank:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(161, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Benutzer:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(158, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 15)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Kennwort:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(150, 198)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 15)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Exportpfad:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(107, 240)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 15)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Exportdatei packen:"
        '
        'CheckBoxZipFile
        '
        Me.CheckBoxZipFile.AutoSize = True
        Me.CheckBoxZipFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxZipFile.Location = New System.Drawing.Point(259, 239)
        Me.CheckBoxZipFile.Name = "CheckBoxZipFile"
        Me.CheckBoxZipFile.Size = New System.Drawing.Size(12, 11)
        Me.CheckBoxZipFile.TabIndex = 15
        Me.CheckBoxZipFile.UseVisualStyleBackColor = True
        '
        'TextBoxSQLServerName
        '
        Me.TextBoxSQLServerName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSQLServerName.Location = New System.Drawing.Point(255, 17)
        Me.TextBoxSQLServerName.Name = "TextBoxSQLServerName"
        Me.TextBoxSQLServerName.Size = New System.Drawing.Size(266, 23)
        Me.TextBoxSQLServerName.TabIndex = 1
        '
        'TextBoxSQLDatabaseName
        '
        Me.TextBoxSQLDatabaseName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSQLDatabaseName.Location = New System.Drawing.Point(255, 49)
        Me.TextBoxSQLDatabaseName.Name = "TextBoxSQLDatabaseName"
        Me.TextBoxSQLDatabaseName.Size = New System.Drawing.Size(266, 23)
        Me.TextBoxSQLDatabaseName.TabIndex = 4
        '
        'TextBoxUserName
        '
        Me.TextBoxUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxUserName.Location = New System.Drawing.Point(255, 83)
        Me.TextBoxUserName.Name = "TextBoxUserName"
        Me.TextBoxUserName.Size = New System.Drawing.Size(266, 23)
        Me.TextBoxUserName.TabIndex = 6
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPassword.Location = New System.Drawing.Point(255, 115)
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxPassword.Size = New System.Drawing.Size(266, 23)
        Me.TextBoxPassword.TabIndex = 8
        '
        'TextBoxExportPath
        '
        Me.TextBoxExportPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExportPath.Location = New System.Drawing.Point(255, 193)
        Me.TextBoxExportPath.Name = "TextBoxExportPath"
        Me.TextBoxExportPath.Size = New System.Drawing.Size(509, 23)
        Me.TextBoxExportPath.TabIndex = 12
        '
        'ButtonExportPath
        '
        Me.ButtonExportPath.CausesValidation = False
        Me.ButtonExportPath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonExportPath.Image = CType(resources.GetObject("ButtonExportPath.Image"), System.Drawing.Image)
        Me.ButtonExportPath.Location = New System.Drawing.Point(782, 188)
        Me.ButtonExportPath.Name = "ButtonExportPath"
        Me.ButtonExportPath.Size = New System.Drawing.Size(58, 31)
        Me.ButtonExportPath.TabIndex = 13
        Me.ButtonExportPath.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonExportPath.UseVisualStyleBackColor = True
        '
        'ButtonTestConnection
        '
        Me.ButtonTestConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTestConnection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonTestConnection.Location = New System.Drawing.Point(26, 319)
        Me.ButtonTestConnection.Name = "ButtonTestConnection"
        Me.ButtonTestConnection.Size = New System.Drawing.Size(119, 30)
        Me.ButtonTestConnection.TabIndex = 16
        Me.ButtonTestConnection.Text = "Verbindung testen"
        Me.ButtonTestConnection.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ButtonTestConnection.UseVisualStyleBackColor = True
        '
        'ButtonSQLServerWizard
        '
        Me.ButtonSQLServerWizard.CausesValidation = False
        Me.ButtonSQLServerWizard.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSQLServerWizard.Image = CType(resources.GetObject("ButtonSQLServerWizard.Image"), System.Drawing.Image)
        Me.ButtonSQLServerWizard.Location = New System.Drawing.Point(538, 13)
        Me.ButtonSQLServerWizard.Name = "ButtonSQLServerWizard"
        Me.ButtonSQLServerWizard.Size = New System.Drawing.Size(58, 31)
        Me.ButtonSQLServerWizard.TabIndex = 2
        Me.ButtonSQLServerWizard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSQLServerWizard.UseVisualStyleBackColor = True
        '
        'TextBoxConnectionTimeout
        '
        Me.TextBoxConnectionTimeout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxConnectionTimeout.Location = New System.Drawing.Point(255, 152)
        Me.TextBoxConnectionTimeout.Name = "TextBoxConnectionTimeout"
        Me.TextBoxConnectionTimeout.Size = New System.Drawing.Size(72, 23)
        Me.TextBoxConnectionTimeout.TabIndex = 10
        Me.TextBoxConnectionTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(34, 155)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(186, 15)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Max. Wartezeit SQL-Server in Sek.:"
        '
        'dlgSettings
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(860, 366)
        Me.Controls.Add(Me.TextBoxConnectionTimeout)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ButtonSQLServerWizard)
        Me.Controls.Add(Me.ButtonTestConnection)
        Me.Controls.Add(Me.ButtonExportPath)
        Me.Controls.Add(Me.TextBoxExportPath)
        Me.Controls.Add(Me.TextBoxPassword)
        Me.Controls.Add(Me.TextBoxUserName)
        Me.Controls.Add(Me.TextBoxSQLDatabaseName)
        Me.Controls.Add(Me.TextBoxSQLServerName)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CheckBoxZipFile)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Einstellungen"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxZipFile As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxSQLServerName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSQLDatabaseName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxUserName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxExportPath As System.Windows.Forms.TextBox
    Friend WithEvents ButtonExportPath As System.Windows.Forms.Button
    Friend WithEvents ButtonTestConnection As System.Windows.Forms.Button
    Friend WithEvents ButtonSQLServerWizard As System.Windows.Forms.Button
    Friend WithEvents TextBoxConnectionTimeout As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

End Class
