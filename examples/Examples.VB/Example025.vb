Imports Ixnovia.Base.SecureZip

''' <summary>
''' 025: Dateien oder einen Ordner packen (mit Kennwort AES-256, "-" für keines), Inhalt auflisten, entpacken.
''' </summary>
Public Class Example025

    ''' <summary>
    ''' Every action needs the action name, the zip file and the password token, so three arguments
    ''' is the minimum.
    ''' </summary>
    Public Shared Function Run(args As String()) As Integer
        If args.Length < 3 Then
            Console.Error.WriteLine("Aufruf: 025 packen <Zip> <Kennwort|-> <Datei> ... | 025 ordner <Zip> <Kennwort|-> <Ordner>" &
                                    " | 025 liste <Zip> <Kennwort|-> | 025 entpacken <Zip> <Kennwort|-> <Zielordner>")
            Return 2
        End If
        ' "-" becomes Nothing, so the zip calls get no password at all instead of a literal dash.
        Dim password = If(args(2) = "-", Nothing, args(2))
        Select Case args(0)
            Case "packen"
                ' Every argument after the third is a file to pack. With exactly three arguments
                ' an empty list is passed.
                Zip.ZipFileList(args.Skip(3).ToList, args(1), password)
            Case "ordner"
                ' "ordner" and "entpacken" read args(3), so with only three arguments they throw
                ' IndexOutOfRangeException.
                Zip.ZipFolder(args(3), args(1), password)
            Case "liste"
                Zip.ListZippedFiles(args(1), password).ForEach(AddressOf Console.WriteLine)
            Case "entpacken"
                Zip.Unzip(args(1), args(3), password, False).ForEach(AddressOf Console.WriteLine)
            Case Else
                ' An unknown action calls Run with an empty array, which prints the usage and
                ' returns 2.
                Return Run({})
        End Select
        Return 0
    End Function

End Class
