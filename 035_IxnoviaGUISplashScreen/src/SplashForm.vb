''' <summary>
''' Start- und Infofenster eines Programms: Logo, Produktname, Seriennummer, Programm- und Datenbankversion,
''' Release- und Lizenzangaben sowie das Datenverzeichnis (leere Angaben entfallen). Mit autoCloseSeconds &gt; 0
''' schließt es sich nach so vielen Sekunden selbst, mit 0 bleibt es offen, bis der Benutzer es schließt.
''' </summary>
Public Class SplashForm

    Public Sub New(ByVal productName As String, ByVal serialNo As String, ByVal programVersion As String, ByVal dataBaseVersion As String,
                   ByVal releaseInfo As String, ByVal autoCloseSeconds As Integer, ByVal licenceInfo As String, ByVal dataPath As String)
        InitializeComponent()

        PictureBoxLogo.Image = Ixnovia.GUI.Resources.ImagesOther.IxnoviaLogoWithClaim
        Icon = Ixnovia.GUI.Resources.Icons.IxnoviaIcon
        Text = "Info " & productName
        LabelProductName.Text = productName

        Dim lines As New List(Of String)
        For Each item As String() In {({"Seriennummer", serialNo}), ({"Programmversion", programVersion}), ({"Datenbankversion", dataBaseVersion}),
                                      ({"Release", releaseInfo}), ({"Lizenz", licenceInfo}), ({"Datenverzeichnis", dataPath})}
            If Not String.IsNullOrWhiteSpace(item(1)) Then lines.Add(item(0) & ": " & item(1))
        Next
        LabelInfo.Text = String.Join(vbNewLine, lines)
        ' Das Infofeld wächst mit seinen Zeilen, Schaltfläche und Fenster folgen ihm.
        LabelInfo.Height = Math.Max(LabelInfo.Height, TextRenderer.MeasureText(LabelInfo.Text, LabelInfo.Font, New Size(LabelInfo.Width, 0), TextFormatFlags.WordBreak).Height)
        ButtonClose.Top = Math.Max(ButtonClose.Top, LabelInfo.Bottom + 6)
        ClientSize = New Size(ClientSize.Width, ButtonClose.Bottom + 12)

        If autoCloseSeconds > 0 Then
            TimerAutoClose.Interval = autoCloseSeconds * 1000
            TimerAutoClose.Start()
        End If
    End Sub

    Private Sub TimerAutoClose_Tick(sender As Object, e As EventArgs) Handles TimerAutoClose.Tick
        TimerAutoClose.Stop()
        Close()
    End Sub

End Class
