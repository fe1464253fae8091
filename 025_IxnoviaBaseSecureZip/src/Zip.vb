' Creates, extracts and lists zip archives through SharpZipLib, encrypting each written entry with
' 256-bit AES when a non-empty password is given. ZipFile hands a single path to ZipFileList,
' which stores each file under its bare name. ZipFolder computes a prefix length and hands off to
' CompressFolder, which recurses through subfolders and names entries relative to the root. Unzip
' extracts file entries under an output folder, skipping any whose resolved path leaves it, and
' can rename instead of overwrite. Each method sets IsStreamOwner before Close in Finally, so the
' underlying FileStream is closed along with the zip object.
Option Strict On
Option Explicit On

Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Collections.Generic


Public Class Zip

    ''' <summary>
    ''' Wraps the one path in a list so that single-file and multi-file archives share the same
    ''' writing code.
    ''' </summary>
    Public Shared Sub ZipFile(filePath As String, zipFilePath As String,
        password As String)

        Zip.ZipFileList(New List(Of String) From {filePath}, zipFilePath,
            password)

    End Sub

    Public Shared Sub ZipFileList(files As List(Of String), zipFilePath As String,
        password As String)
        Dim zipStream As ZipOutputStream = Nothing

        Try

            Dim fs As FileStream = File.Create(zipFilePath)
            zipStream = New ZipOutputStream(fs)
            ' SharpZipLib levels run from 0 (store only) to 9 (best), so 5 is a middle setting.
            zipStream.SetLevel(5)

            If Not String.IsNullOrEmpty(password) Then

                zipStream.Password = password

            End If

            For Each fileName As String In files

                Dim fsi As FileInfo = New FileInfo(fileName)
                ' Only the file name is kept, so inputs with the same name from different folders
                ' become entries with the same name.
                Dim nameInZip As String = Path.GetFileName(fileName)
                Dim newEntry As ZipEntry = New ZipEntry(nameInZip)
                newEntry.DateTime = fsi.LastWriteTime

                If Not String.IsNullOrEmpty(password) Then

                    ' Entries are encrypted only when this is set together with the stream
                    ' password; without a password they are written in plain form.
                    newEntry.AESKeySize = 256

                End If

                newEntry.Size = fsi.Length

                zipStream.PutNextEntry(newEntry)

                Dim buffer As Byte() = New Byte(4095) {}

                Using streamReader As FileStream = File.OpenRead(fileName)

                    StreamUtils.Copy(streamReader, zipStream, buffer)

                End Using

                zipStream.CloseEntry()

            Next

        Finally

            If zipStream IsNot Nothing Then

                ' Making the zip stream own the FileStream means Close also releases the archive
                ' file, even when an exception ends the loop early.
                zipStream.IsStreamOwner = True
                zipStream.Close()

            End If

        End Try

    End Sub

    Public Shared Sub ZipFolder(inPath As String, zipFilePath As String,
        password As String)

        Dim zipStream As ZipOutputStream = Nothing

        Try

            Dim fsOut As FileStream = File.Create(zipFilePath)
            zipStream = New ZipOutputStream(fsOut)
            zipStream.SetLevel(5)

            If Not String.IsNullOrEmpty(password) Then

                zipStream.Password = password

            End If

            ' The offset strips the root and its separator from each path, e.g. "C:\data" (7
            ' chars) gives 8, so "C:\data\sub\a.txt" becomes "sub\a.txt"; "C:\data\" also gives 8.
            Dim folderOffset As Integer = inPath.Length +
                If(inPath.EndsWith("\"), 0, 1)
            CompressFolder(inPath, zipStream, folderOffset)

        Finally

            If zipStream IsNot Nothing Then

                zipStream.IsStreamOwner = True
                zipStream.Close()

            End If

        End Try

    End Sub

    Private Shared Sub CompressFolder(path As String,
        zipStream As ZipOutputStream, folderOffset As Integer)

        Dim files As String() = Directory.GetFiles(path)

        For Each filename As String In files

            Dim fi As FileInfo = New FileInfo(filename)
            Dim entryName As String = filename.Substring(folderOffset)
            ' CleanName turns the relative path into zip form, with forward slashes and no drive
            ' or leading slash.
            entryName = ZipEntry.CleanName(entryName)
            Dim newEntry As ZipEntry = New ZipEntry(entryName)
            newEntry.DateTime = fi.LastWriteTime

            ' The password is read back from the shared stream, so the recursion needs no extra
            ' parameter.
            If Not String.IsNullOrEmpty(zipStream.Password) Then

                newEntry.AESKeySize = 256

            End If

            newEntry.Size = fi.Length
            zipStream.PutNextEntry(newEntry)

            Dim buffer As Byte() = New Byte(4095) {}

            Using streamReader As FileStream = File.OpenRead(filename)

                StreamUtils.Copy(streamReader, zipStream, buffer)

            End Using

            zipStream.CloseEntry()

        Next

        ' Files go before subfolders, and a folder with no files adds no entry of its own.
        Dim folders As String() = Directory.GetDirectories(path)

        For Each folder As String In folders

            CompressFolder(folder, zipStream, folderOffset)

        Next

    End Sub

    Public Shared Sub Unzip(zipFilePath As String, outPath As String,
        password As String)

        ' Overwrites existing files and discards the list of extracted paths.
        Zip.Unzip(zipFilePath, outPath, password, True)

    End Sub

    Public Shared Function Unzip(zipFilePath As String, outPath As String,
        password As String, overwriteExistingFiles As Boolean) As List(Of String)

        Dim unzippedFiles As List(Of String) = New List(Of String)

        Dim zipArchive As ICSharpCode.SharpZipLib.Zip.ZipFile = Nothing

        Try

            Dim fs As FileStream = File.OpenRead(zipFilePath)
            zipArchive = New ICSharpCode.SharpZipLib.Zip.ZipFile(fs)

            If Not String.IsNullOrEmpty(password) Then

                zipArchive.Password = password

            End If

            ' An empty outPath means the current directory. The base is made absolute so that it
            ' can be compared with each resolved entry path.
            Dim baseFullPath As String = Path.GetFullPath(
                If(String.IsNullOrEmpty(outPath), ".", outPath))

            ' The trailing separator stops a sibling such as "C:\outside" from matching the base
            ' "C:\out".
            If Not baseFullPath.EndsWith(
                Path.DirectorySeparatorChar.ToString()) Then

                baseFullPath &= Path.DirectorySeparatorChar

            End If

            For Each entry As ZipEntry In zipArchive

                If entry.IsFile Then

                    Dim entryFileName As String = entry.Name
                    Dim fullZipToPath As String = Path.Combine(outPath,
                        entryFileName)

                    ' Entries that resolve outside the base, such as "../x" or a rooted name, are
                    ' skipped silently and are not reported in the result.
                    If Not Path.GetFullPath(fullZipToPath).StartsWith(
                        baseFullPath, StringComparison.Ordinal) Then

                        Continue For

                    End If

                    Dim directoryName As String = Path.GetDirectoryName(
                        fullZipToPath)

                    If directoryName.Length > 0 Then

                        Directory.CreateDirectory(directoryName)

                    End If

                    ' Picks a free name instead, e.g. an existing "report.txt" yields
                    ' "report_2.txt", then "report_3.txt"; counter goes to 2 before the first try.
                    If Not overwriteExistingFiles AndAlso File.Exists(
                        fullZipToPath) Then

                        Dim pathWithoutNumber As String = Path.Combine(Path.
                            GetDirectoryName(fullZipToPath),
                            Path.GetFileNameWithoutExtension(fullZipToPath))
                        Dim extension As String = Path.GetExtension(
                            fullZipToPath)
                        Dim counter As Integer = 1
                        Dim newFullZipToPath As String

                        Do

                            counter += 1
                            newFullZipToPath = String.Format("{0}_{1}{2}",
                                pathWithoutNumber, counter, extension)

                        Loop While File.Exists(newFullZipToPath)

                        fullZipToPath = newFullZipToPath

                    End If

                    ' Entries of declared size zero still produce an empty file.
                    If entry.Size > 0 Then

                        Dim buffer As Byte() = New Byte(4095) {}
                        Dim inputStream As Stream = zipArchive.GetInputStream(
                            entry)

                        Using outStream As FileStream = File.Create(
                            fullZipToPath)

                            StreamUtils.Copy(inputStream, outStream, buffer)

                        End Using

                    ElseIf entry.Size = 0 Then

                        Using outStream As FileStream = File.Create(
                            fullZipToPath)

                        End Using

                    End If

                    Dim fsi As FileInfo = New FileInfo(fullZipToPath)
                    ' Gives the extracted file the timestamp stored in the archive rather than the
                    ' time of extraction.
                    fsi.LastWriteTime = entry.DateTime
                    ' Records the final path, including any numbered rename.
                    unzippedFiles.Add(fullZipToPath)

                End If

            Next

        Finally

            If zipArchive IsNot Nothing Then

                zipArchive.IsStreamOwner = True
                zipArchive.Close()

            End If

        End Try

        Return unzippedFiles

    End Function

    Public Shared Function ListZippedFiles(zipFilePath As String,
        password As String) As List(Of String)

        Dim zipArchive As ICSharpCode.SharpZipLib.Zip.ZipFile = Nothing

        Try

            Dim fs As FileStream = File.OpenRead(zipFilePath)
            zipArchive = New ICSharpCode.SharpZipLib.Zip.ZipFile(fs)

            If Not String.IsNullOrEmpty(password) Then

                zipArchive.Password = password

            End If

            ' ToList runs the query inside the Try, so all names are read before Finally closes
            ' the archive.
            Return (
                From entry In zipArchive.Cast(Of ZipEntry)()
                Where entry.IsFile
                Select entry.Name
            ).ToList()

        Finally

            If zipArchive IsNot Nothing Then

                zipArchive.IsStreamOwner = True
                zipArchive.Close()

            End If

        End Try

    End Function

End Class
