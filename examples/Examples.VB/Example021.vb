Imports Ixnovia.Web.Sftp.V1

''' <summary>021: Verbindungstest, Dateiliste, Download nach Muster und Zeitraum und einer einzelnen Datei von
''' einem SFTP-Server: 021 server port benutzer passwort fernordner zielordner muster von bis [datei]</summary>
Public Class Example021

    ''' <summary>
    ''' Nine arguments are required and a tenth, one remote file name, is optional. The method
    ''' returns 1 when the connection test fails and 0 otherwise.
    ''' </summary>
    Public Shared Function Run(args As String()) As Integer
        If args.Length < 9 Then
            Console.Error.WriteLine("Aufruf: 021 <Server> <Port> <Benutzer> <Passwort> <Fernordner> <Zielordner> <Muster> <von> <bis> [<Datei>]")
            Return 2
        End If
        ' The port goes through CInt, so a non-numeric port throws before any connection is
        ' attempted.
        Dim client As New SftpClient With {.Server = args(0), .Port = CInt(args(1)), .Username = args(2), .Password = args(3),
                                           .RemoteDirectory = args(4), .DownloadDirectory = args(5)}
        ' All three events deliver a single message string and are printed the same indented way.
        AddHandler client.ProcessInit, Sub(m) Console.WriteLine("  " & m)
        AddHandler client.ProcessProgress, Sub(m) Console.WriteLine("  " & m)
        AddHandler client.ProgressComplete, Sub(m) Console.WriteLine("  " & m)
        Dim pattern = args(6), startDate = Date.Parse(args(7)), endDate = Date.Parse(args(8))

        ' The result is compared with "OK" exactly. Any other text ends the run with 1 before
        ' anything is listed or downloaded.
        Dim test = client.TestConnection()
        Console.WriteLine("Verbindungstest: " & test)
        If test <> "OK" Then Return 1
        ' The unfiltered list is printed before the filtered one, so the effect of pattern and
        ' date range can be compared.
        Console.WriteLine("Alle Dateien: " & String.Join(", ", client.ListFiles()))
        Console.WriteLine($"{pattern} von {startDate} bis {endDate}: " & String.Join(", ", client.ListFiles(pattern, startDate, endDate)))
        Console.WriteLine("Download (nur Datum verglichen):")
        ' Each returned entry is treated as a local path and its last write time is read from
        ' disk. A missing local file gives the file system's fallback time rather than an error.
        For Each f In client.DownloadFiles(pattern, startDate, endDate)
            Console.WriteLine($"  {f}  {IO.File.GetLastWriteTime(f)}")
        Next
        ' The single download runs only with a tenth argument. Its printed path is built from the
        ' download directory and the given name, not returned by DownloadFile.
        If args.Length > 9 Then
            Try
                client.DownloadFile(args(9))
                Console.WriteLine("Einzeldownload: " & IO.Path.Combine(args(5), args(9)))
            Catch ex As SftpFileNotFoundException
                Console.WriteLine("Einzeldownload: " & ex.Message)
            End Try
        End If
        Return 0
    End Function

End Class
