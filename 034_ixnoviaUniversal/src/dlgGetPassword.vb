''' <summary>
''' Fragt ein Passwort ab. Prompt ist der Text über dem Eingabefeld; nach OK liefert Password die Eingabe.
''' Jedes erneute Anzeigen beginnt mit einem leeren Eingabefeld.
''' </summary>
Public Class dlgGetPassword

    Public Property Prompt As String
        Get
            Return LabelPrompt.Text
        End Get
        Set(value As String)
            LabelPrompt.Text = value
        End Set
    End Property

    Public ReadOnly Property Password As String
        Get
            Return TextBoxPassword.Text
        End Get
    End Property

    Private Sub dlgGetPassword_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            TextBoxPassword.Clear()
            TextBoxPassword.Focus()
        End If
    End Sub

End Class
