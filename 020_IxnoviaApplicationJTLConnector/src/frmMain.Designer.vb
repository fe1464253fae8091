<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSettings = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonInfo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSupport = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ListBoxJTLMandates = New System.Windows.Forms.CheckedListBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelExportInfo = New System.Windows.Forms.Label()
        Me.LabelLastExportFile = New System.Windows.Forms.Label()
        Me.LabelLastExportFileInfo = New System.Windows.Forms.Label()
        Me.ButtonExport = New System.Windows.Forms.Button()
        Me.TextBoxDateTo = New System.Windows.Forms.TextBox()
        Me.TextBoxDateFrom = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(36, 36)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonClose, Me.ToolStripButtonSettings, Me.ToolStripButtonInfo, Me.ToolStripButtonHelp, Me.ToolStripButtonSupport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(991, 43)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonClose
        '
        Me.ToolStripButtonClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonClose.Image = CType(resources.GetObject("ToolStripButtonClose.Image"), System.Drawing.Image)
        Me.ToolStripButtonClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.ToolStripButtonClose.Size = New System.Drawing.Size(40, 40)
        Me.ToolStripButtonClose.Text = "ToolStripButtonClose"
        Me.ToolStripButtonClose.ToolTipText = "Speichert die Daten und beendet die Anwendung"
        '
        'ToolStripButtonSettings
        '
        Me.ToolStripButtonSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSettings.Image = CType(resources.GetObject("ToolStripButtonSettings.Image"), System.Drawing.Image)
        Me.ToolStripButtonSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSettings.Name = "ToolStripButtonSettings"
        Me.ToolStripButtonSettings.Size = New System.Drawing.Size(40, 40)
        Me.ToolStripButtonSettings.Text = "ToolStripButtonSettings"
        Me.ToolStripButtonSettings.ToolTipText = "Ruft den Dialog zur Verwaltung der Einstellungen auf"
        '
        'ToolStripButtonInfo
        '
        Me.ToolStripButtonInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonInfo.Image = CType(resources.GetObject("ToolStripButtonInfo.Image"), System.Drawing.Image)
        Me.ToolStripButtonInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonInfo.Name = "ToolStripButtonInfo"
        Me.ToolStripButtonInfo.Size = New System.Drawing.Size(40, 40)
        Me.ToolStripButtonInfo.Text = "ToolStripButtonInfo"
        Me.ToolStripButtonInfo.ToolTipText = "Zeigt Informationen zu dieser Anwendung an."
        '
        'ToolStripButtonHelp
        '
        Me.ToolStripButtonHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonHelp.Image = My.Resources.Resources.Hilfe_32
        Me.ToolStripButtonHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonHelp.Name = "ToolStripButtonHelp"
        Me.ToolStripButtonHelp.Size = New System.Drawing.Size(40, 40)
        Me.ToolStripButtonHelp.Text = "ToolStripButtonHelp"
        Me.ToolStripButtonHelp.ToolTipText = "Öffnet das Benutzerhandbuch"
        '
        'ToolStripButtonSupport
        '
        Me.ToolStripButtonSupport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSupport.Image = My.Resources.Resources.Fernwartung_32
        Me.ToolStripButtonSupport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSupport.Name = "ToolStripButtonSupport"
        Me.ToolStripButtonSupport.Size = New System.Drawing.Size(40, 40)
        Me.ToolStripButtonSupport.Text = "ToolStripButtonSupport"
        Me.ToolStripButtonSupport.ToolTipText = "Startet eine Fernwartungssitzung"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBox1.Controls.Add(Me.ListBoxJTLMandates)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.LabelExportInfo)
        Me.GroupBox1.Controls.Add(Me.LabelLastExportFile)
        Me.GroupBox1.Controls.Add(Me.LabelLastExportFileInfo)
        Me.GroupBox1.Controls.Add(Me.ButtonExport)
        Me.GroupBox1.Controls.Add(Me.TextBoxDateTo)
        Me.GroupBox1.Controls.Add(Me.TextBoxDateFrom)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(967, 455)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ausgangsrechnungen exportieren"
        '
        'ListBoxJTLMandates
        '
        Me.ListBoxJTLMandates.CheckOnClick = True
        Me.ListBoxJTLMandates.FormattingEnabled = True
        Me.ListBoxJTLMandates.Location = New System.Drawing.Point(97, 28)
        Me.ListBoxJTLMandates.Name = "ListBoxJTLMandates"
        Me.ListBoxJTLMandates.Size = New System.Drawing.Size(583, 94)
        Me.ListBoxJTLMandates.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(37, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 15)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Firmen:"
        '
        'LabelExportInfo
        '
        Me.LabelExportInfo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelExportInfo.Location = New System.Drawing.Point(31, 302)
        Me.LabelExportInfo.Name = "LabelExportInfo"
        Me.LabelExportInfo.Size = New System.Drawing.Size(663, 23)
        Me.LabelExportInfo.TabIndex = 9
        Me.LabelExportInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelLastExportFile
        '
        Me.LabelLastExportFile.Location = New System.Drawing.Point(31, 257)
        Me.LabelLastExportFile.Name = "LabelLastExportFile"
        Me.LabelLastExportFile.Size = New System.Drawing.Size(663, 23)
        Me.LabelLastExportFile.TabIndex = 8
        Me.LabelLastExportFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelLastExportFileInfo
        '
        Me.LabelLastExportFileInfo.AutoSize = True
        Me.LabelLastExportFileInfo.Location = New System.Drawing.Point(31, 235)
        Me.LabelLastExportFileInfo.Name = "LabelLastExportFileInfo"
        Me.LabelLastExportFileInfo.Size = New System.Drawing.Size(156, 15)
        Me.LabelLastExportFileInfo.TabIndex = 7
        Me.LabelLastExportFileInfo.Text = "Zuletzt erzeugte Exportdatei:"
        '
        'ButtonExport
        '
        Me.ButtonExport.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonExport.Location = New System.Drawing.Point(785, 367)
        Me.ButtonExport.Name = "ButtonExport"
        Me.ButtonExport.Size = New System.Drawing.Size(110, 31)
        Me.ButtonExport.TabIndex = 6
        Me.ButtonExport.Text = "Exportieren"
        Me.ButtonExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonExport.UseVisualStyleBackColor = True
        '
        'TextBoxDateTo
        '
        Me.TextBoxDateTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDateTo.Location = New System.Drawing.Point(97, 160)
        Me.TextBoxDateTo.Name = "TextBoxDateTo"
        Me.TextBoxDateTo.Size = New System.Drawing.Size(68, 23)
        Me.TextBoxDateTo.TabIndex = 4
        Me.TextBoxDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxDateFrom
        '
        Me.TextBoxDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDateFrom.Location = New System.Drawing.Point(97, 129)
        Me.TextBoxDateFrom.Name = "TextBoxDateFrom"
        Me.TextBoxDateFrom.Size = New System.Drawing.Size(68, 23)
        Me.TextBoxDateFrom.TabIndex = 2
        Me.TextBoxDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(59, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "bis:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(55, 133)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "von:"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(991, 509)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "ixnovia JTL-Connector"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonClose As ToolStripButton
    Friend WithEvents ToolStripButtonSettings As ToolStripButton
    Friend WithEvents ToolStripButtonInfo As ToolStripButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ButtonExport As Button
    Friend WithEvents TextBoxDateTo As TextBox
    Friend WithEvents TextBoxDateFrom As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents LabelLastExportFile As Label
    Friend WithEvents LabelLastExportFileInfo As Label
    Friend WithEvents LabelExportInfo As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents ListBoxJTLMandates As CheckedListBox
    Friend WithEvents ToolStripButtonHelp As ToolStripButton
    Friend WithEvents ToolStripButtonSupport As ToolStripButton
End Class
