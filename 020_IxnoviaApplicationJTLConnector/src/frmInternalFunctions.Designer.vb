<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInternalFunctions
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
        Me.ButtonDataSet = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBoxExportOnlyRawData = New System.Windows.Forms.CheckBox()
        Me.ButtonCopySQLProtocolToClipboard = New System.Windows.Forms.Button()
        Me.ButtonTest = New System.Windows.Forms.Button()
        Me.CheckBoxEncryptExportFile = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonDecryptJTLFile = New System.Windows.Forms.Button()
        Me.CheckBoxAllowMultiSelect = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBoxOnlyExternalDocuments = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ButtonDataSet
        '
        Me.ButtonDataSet.Location = New System.Drawing.Point(12, 37)
        Me.ButtonDataSet.Name = "ButtonDataSet"
        Me.ButtonDataSet.Size = New System.Drawing.Size(300, 30)
        Me.ButtonDataSet.TabIndex = 0
        Me.ButtonDataSet.Text = "DataSet anzeigen"
        Me.ButtonDataSet.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(426, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(177, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Nur Rohdaten aus JTL bereitstellen:"
        '
        'CheckBoxExportOnlyRawData
        '
        Me.CheckBoxExportOnlyRawData.AutoSize = True
        Me.CheckBoxExportOnlyRawData.Location = New System.Drawing.Point(620, 64)
        Me.CheckBoxExportOnlyRawData.Name = "CheckBoxExportOnlyRawData"
        Me.CheckBoxExportOnlyRawData.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxExportOnlyRawData.TabIndex = 8
        Me.CheckBoxExportOnlyRawData.UseVisualStyleBackColor = True
        '
        'ButtonCopySQLProtocolToClipboard
        '
        Me.ButtonCopySQLProtocolToClipboard.Location = New System.Drawing.Point(12, 145)
        Me.ButtonCopySQLProtocolToClipboard.Name = "ButtonCopySQLProtocolToClipboard"
        Me.ButtonCopySQLProtocolToClipboard.Size = New System.Drawing.Size(300, 30)
        Me.ButtonCopySQLProtocolToClipboard.TabIndex = 9
        Me.ButtonCopySQLProtocolToClipboard.Text = "SQL-Abfrageprotokoll in Zwischenablage bereitstellen"
        Me.ButtonCopySQLProtocolToClipboard.UseVisualStyleBackColor = True
        '
        'ButtonTest
        '
        Me.ButtonTest.Location = New System.Drawing.Point(12, 73)
        Me.ButtonTest.Name = "ButtonTest"
        Me.ButtonTest.Size = New System.Drawing.Size(300, 30)
        Me.ButtonTest.TabIndex = 10
        Me.ButtonTest.Text = "Test"
        Me.ButtonTest.UseVisualStyleBackColor = True
        '
        'CheckBoxEncryptExportFile
        '
        Me.CheckBoxEncryptExportFile.AutoSize = True
        Me.CheckBoxEncryptExportFile.Location = New System.Drawing.Point(620, 37)
        Me.CheckBoxEncryptExportFile.Name = "CheckBoxEncryptExportFile"
        Me.CheckBoxEncryptExportFile.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxEncryptExportFile.TabIndex = 12
        Me.CheckBoxEncryptExportFile.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(469, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(134, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Exportdaten verschlüsseln:"
        '
        'ButtonDecryptJTLFile
        '
        Me.ButtonDecryptJTLFile.Location = New System.Drawing.Point(12, 109)
        Me.ButtonDecryptJTLFile.Name = "ButtonDecryptJTLFile"
        Me.ButtonDecryptJTLFile.Size = New System.Drawing.Size(300, 30)
        Me.ButtonDecryptJTLFile.TabIndex = 13
        Me.ButtonDecryptJTLFile.Text = "JTL-Datei entschlüsseln"
        Me.ButtonDecryptJTLFile.UseVisualStyleBackColor = True
        '
        'CheckBoxAllowMultiSelect
        '
        Me.CheckBoxAllowMultiSelect.AutoSize = True
        Me.CheckBoxAllowMultiSelect.Location = New System.Drawing.Point(620, 91)
        Me.CheckBoxAllowMultiSelect.Name = "CheckBoxAllowMultiSelect"
        Me.CheckBoxAllowMultiSelect.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxAllowMultiSelect.TabIndex = 15
        Me.CheckBoxAllowMultiSelect.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(465, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(138, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Mehrfachauswahl zulassen:"
        '
        'CheckBoxOnlyExternalDocuments
        '
        Me.CheckBoxOnlyExternalDocuments.AutoSize = True
        Me.CheckBoxOnlyExternalDocuments.Location = New System.Drawing.Point(620, 117)
        Me.CheckBoxOnlyExternalDocuments.Name = "CheckBoxOnlyExternalDocuments"
        Me.CheckBoxOnlyExternalDocuments.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxOnlyExternalDocuments.TabIndex = 17
        Me.CheckBoxOnlyExternalDocuments.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(465, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Nur externe Belege abrufen:"
        '
        'frmInternalFunctions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(965, 370)
        Me.Controls.Add(Me.CheckBoxOnlyExternalDocuments)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CheckBoxAllowMultiSelect)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ButtonDecryptJTLFile)
        Me.Controls.Add(Me.CheckBoxEncryptExportFile)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonTest)
        Me.Controls.Add(Me.ButtonCopySQLProtocolToClipboard)
        Me.Controls.Add(Me.CheckBoxExportOnlyRawData)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonDataSet)
        Me.Name = "frmInternalFunctions"
        Me.ShowIcon = False
        Me.Text = "Interne Funktionen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButtonDataSet As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxExportOnlyRawData As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonCopySQLProtocolToClipboard As System.Windows.Forms.Button
    Friend WithEvents ButtonTest As System.Windows.Forms.Button
    Friend WithEvents CheckBoxEncryptExportFile As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonDecryptJTLFile As Button
    Friend WithEvents CheckBoxAllowMultiSelect As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents CheckBoxOnlyExternalDocuments As CheckBox
    Friend WithEvents Label4 As Label
End Class
