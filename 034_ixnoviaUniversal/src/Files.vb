''' <summary>
''' Hilfsfunktionen rund um Dateien.
''' </summary>
Public NotInheritable Class Files

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Die Teile eines vollständigen Dateinamens.
    ''' </summary>
    Public Class SplitFileNameResult
        ''' <summary>Verzeichnis ohne abschließendes Trennzeichen.</summary>
        Public Property Path As String = ""
        ''' <summary>Dateiname ohne Erweiterung.</summary>
        Public Property FileName As String = ""
        ''' <summary>Erweiterung ohne Punkt.</summary>
        Public Property Extension As String = ""

        ''' <summary>Dateiname ohne Erweiterung (wie FileName).</summary>
        Public ReadOnly Property FileNameBody As String
            Get
                Return FileName
            End Get
        End Property

        ''' <summary>Dateiname mit Erweiterung.</summary>
        Public ReadOnly Property FileNameWithExtension As String
            Get
                Return If(Extension.Length > 0, FileName & "." & Extension, FileName)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Zerlegt einen Dateinamen in Verzeichnis, Namen und Erweiterung; "\" und "/" gelten als Trennzeichen,
    ''' z. B. "C:\a\Lohn.xlsx" in "C:\a", "Lohn" und "xlsx".
    ''' </summary>
    Public Shared Function SplitFileName(ByVal fullFileName As String) As SplitFileNameResult
        Dim result As New SplitFileNameResult
        Dim separator As Integer = fullFileName.LastIndexOfAny({"\"c, "/"c})
        Dim name As String = fullFileName.Substring(separator + 1)
        If separator >= 0 Then result.Path = fullFileName.Substring(0, separator)

        Dim dot As Integer = name.LastIndexOf("."c)
        If dot >= 0 Then
            result.FileName = name.Substring(0, dot)
            result.Extension = name.Substring(dot + 1)
        Else
            result.FileName = name
        End If
        Return result
    End Function

End Class
