<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonQuit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonCompress = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonInfo = New System.Windows.Forms.ToolStripButton()
        Me.LabelProgress = New System.Windows.Forms.Label()
        Me.TextBoxProgress = New System.Windows.Forms.TextBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonManual = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonQuit, Me.ToolStripButtonCompress, Me.ToolStripButtonInfo, Me.ToolStripSeparator1, Me.ToolStripButtonManual})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(933, 39)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonQuit
        '
        Me.ToolStripButtonQuit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonQuit.Image = CType(resources.GetObject("ToolStripButtonQuit.Image"), System.Drawing.Image)
        Me.ToolStripButtonQuit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonQuit.Name = "ToolStripButtonQuit"
        Me.ToolStripButtonQuit.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonQuit.Text = "ToolStripButton1"
        Me.ToolStripButtonQuit.ToolTipText = "Beendet den Lohnkompressor"
        '
        'ToolStripButtonCompress
        '
        Me.ToolStripButtonCompress.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCompress.Image = CType(resources.GetObject("ToolStripButtonCompress.Image"), System.Drawing.Image)
        Me.ToolStripButtonCompress.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCompress.Name = "ToolStripButtonCompress"
        Me.ToolStripButtonCompress.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonCompress.Text = "ToolStripButton2"
        Me.ToolStripButtonCompress.ToolTipText = "Startet den Verdichtungsvorgang"
        '
        'ToolStripButtonInfo
        '
        Me.ToolStripButtonInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonInfo.Image = CType(resources.GetObject("ToolStripButtonInfo.Image"), System.Drawing.Image)
        Me.ToolStripButtonInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonInfo.Name = "ToolStripButtonInfo"
        Me.ToolStripButtonInfo.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonInfo.Text = "ToolStripButton3"
        Me.ToolStripButtonInfo.ToolTipText = "Zeigt allgemeine Informationen über den Lohnkompressor an."
        '
        'LabelProgress
        '
        Me.LabelProgress.AutoSize = True
        Me.LabelProgress.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProgress.Location = New System.Drawing.Point(12, 241)
        Me.LabelProgress.Name = "LabelProgress"
        Me.LabelProgress.Size = New System.Drawing.Size(65, 21)
        Me.LabelProgress.TabIndex = 1
        Me.LabelProgress.Text = "Verlauf"
        '
        'TextBoxProgress
        '
        Me.TextBoxProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxProgress.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxProgress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxProgress.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxProgress.Location = New System.Drawing.Point(83, 242)
        Me.TextBoxProgress.Name = "TextBoxProgress"
        Me.TextBoxProgress.Size = New System.Drawing.Size(823, 22)
        Me.TextBoxProgress.TabIndex = 2
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButtonManual
        '
        Me.ToolStripButtonManual.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonManual.Image = CType(resources.GetObject("ToolStripButtonManual.Image"), System.Drawing.Image)
        Me.ToolStripButtonManual.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonManual.Name = "ToolStripButtonManual"
        Me.ToolStripButtonManual.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonManual.Text = "ToolStripButton1"
        Me.ToolStripButtonManual.ToolTipText = "Zeigt das Handbuch des Konverters an"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(933, 519)
        Me.Controls.Add(Me.TextBoxProgress)
        Me.Controls.Add(Me.LabelProgress)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain"
        Me.Text = "Form1"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonQuit As ToolStripButton
    Friend WithEvents ToolStripButtonCompress As ToolStripButton
    Friend WithEvents ToolStripButtonInfo As ToolStripButton
    Friend WithEvents LabelProgress As Label
    Friend WithEvents TextBoxProgress As TextBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButtonManual As ToolStripButton
End Class
