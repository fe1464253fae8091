Imports System.IO
Imports Ixnovia.Base.SecureZip
Imports Xunit

Public Class P025_SecureZipTests
    Implements IDisposable

    ''' <summary>
    ''' Each test works in its own temp folder, removed in Dispose.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "P025_" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        ' Input tree: a.txt, sub/b.txt in a subfolder, and leer.txt with zero bytes.
        Directory.CreateDirectory(Path.Combine(_dir, "in", "sub"))
        File.WriteAllText(Path.Combine(_dir, "in", "a.txt"), "Inhalt A")
        File.WriteAllText(Path.Combine(_dir, "in", "sub", "b.txt"), "Inhalt B")
        File.WriteAllText(Path.Combine(_dir, "in", "leer.txt"), "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_dir, True)
    End Sub

    ''' <summary>
    ''' Joins the given parts under the test folder, so P("out", "a.txt") is _dir/out/a.txt.
    ''' </summary>
    Private Function P(ParamArray parts As String()) As String
        Return Path.Combine({_dir}.Concat(parts).ToArray)
    End Function

    <Theory>
    <InlineData("")>
    <InlineData("Geheim!")>
    Public Sub ZipListAndUnzip(password As String)
        ' Each password value is used for zipping, listing and unzipping alike, so both theory
        ' cases are full round trips.
        Zip.ZipFileList(New List(Of String) From {P("in", "a.txt"), P("in", "leer.txt")}, P("x.zip"), password)
        Assert.Equal({"a.txt", "leer.txt"}, Zip.ListZippedFiles(P("x.zip"), password))
        Zip.Unzip(P("x.zip"), P("out"), password)
        Assert.Equal("Inhalt A", File.ReadAllText(P("out", "a.txt")))
        ' A zero-byte file survives the round trip as an existing file of length 0.
        Assert.Equal(0, New FileInfo(P("out", "leer.txt")).Length)
    End Sub

    <Fact>
    Public Sub WrongPasswordThrows()
        Zip.ZipFile(P("in", "a.txt"), P("x.zip"), "richtig")
        ' A wrong password and no password both surface as SharpZipLib's ZipException.
        Assert.Throws(Of ICSharpCode.SharpZipLib.Zip.ZipException)(Sub() Zip.Unzip(P("x.zip"), P("out"), "falsch"))
        Assert.Throws(Of ICSharpCode.SharpZipLib.Zip.ZipException)(Sub() Zip.Unzip(P("x.zip"), P("out"), Nothing))
    End Sub

    <Fact>
    Public Sub ZipFolder_KeepsSubfoldersAndNumbersExistingFiles()
        Zip.ZipFolder(P("in"), P("f.zip"), "pw")
        ' Entry names are relative to the zipped folder and use "/" for the subfolder.
        Assert.Equal({"a.txt", "leer.txt", "sub/b.txt"}, Zip.ListZippedFiles(P("f.zip"), "pw").OrderBy(Function(n) n))
        ' The first extraction fills out/. The second, with False, finds sub/b.txt present, writes
        ' the same content as b_2.txt, and returns that path.
        Zip.Unzip(P("f.zip"), P("out"), "pw", True)
        Dim second = Zip.Unzip(P("f.zip"), P("out"), "pw", False)
        Assert.Contains(P("out", "sub", "b_2.txt"), second)
        Assert.Equal("Inhalt B", File.ReadAllText(P("out", "sub", "b_2.txt")))
    End Sub

    <Fact>
    Public Sub Unzip_SkipsEntriesOutsideTheTargetFolder()
        ' The archive is built directly with SharpZipLib, so it can hold an entry named
        ' "../evil.txt" that would resolve outside out/.
        Using zs As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(File.Create(P("evil.zip")))
            For Each name In {"../evil.txt", "ok.txt"}
                zs.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(name))
                zs.Write({65}, 0, 1)
                zs.CloseEntry()
            Next
        End Using
        ' Unzip returns only the paths it wrote: the escaping entry is skipped and nothing is
        ' written to the parent folder.
        Dim written = Zip.Unzip(P("evil.zip"), P("out"), Nothing, True)
        Assert.Equal({P("out", "ok.txt")}, written)
        Assert.False(File.Exists(P("evil.txt")))
    End Sub

End Class
