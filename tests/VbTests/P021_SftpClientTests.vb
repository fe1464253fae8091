Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Ixnovia.Web.Sftp.V1
Imports Xunit

''' <summary>
''' Debian's OpenSSH server for the 021 tests: /usr/sbin/sshd on a free 127.0.0.1 port, with its own host key
''' and sshd_config in a temp folder, serving files/ there (in/ holds files of known times) to the local test
''' user of tests/sftp-test-user.sh, which gets a new random password on each run (needs root).
''' </summary>
Public Class SftpServerFixture
    Implements IDisposable

    ''' <summary>
    ''' Account name that the setup script is run for. It is also the only user that the generated
    ''' sshd_config admits through AllowUsers, so every client in the tests logs in with it.
    ''' </summary>
    Public Const User As String = "backend-sftp"
    ''' <summary>
    ''' Names and last-write times of the files placed in in/. The download tests compare local file
    ''' times against these values, and the range tests pick their bounds around them. The literals
    ''' have no time zone, so SetLastWriteTime and GetLastWriteTime both treat them as local time,
    ''' and they compare equal.
    ''' </summary>
    Public Shared ReadOnly Files As New Dictionary(Of String, Date) From {
        {"a.csv", #1/10/2023 8:00:00 AM#}, {"b.csv", #1/15/2023 11:30:00 PM#},
        {"c.txt", #1/15/2023 12:00:00 PM#}, {"d.csv", #2/1/2023 10:00:00 AM#}}
    ''' <summary>
    ''' 32 hex digits from a new Guid. It is passed to the setup script as its only argument, so
    ''' each fixture instance sets a fresh password for User.
    ''' </summary>
    Public ReadOnly Password As String = Guid.NewGuid().ToString("N")
    ''' <summary>
    ''' Per-run temp root that holds the host key, config, pid file, files/ and each test's download
    ''' folder. Dispose deletes all of it.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "p021-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' sshd's ForceCommand starts internal-sftp in Folder/files, so a client whose remote directory
    ''' is the relative "in" lands here.
    ''' </summary>
    Public ReadOnly InFolder As String = Path.Combine(Folder, "files", "in")
    Public ReadOnly Port As Integer
    ''' <summary>
    ''' Both child processes belong to the fixture and are ended in Dispose: the server, and the
    ''' flock holding the machine-wide lock.
    ''' </summary>
    Private ReadOnly _sshd, _lock As Process
    ''' <summary>
    ''' Collects sshd's stderr lines for the startup error message. The lines arrive on the
    ''' asynchronous reader's thread, so access is serialized with SyncLock.
    ''' </summary>
    Private ReadOnly _log As New StringBuilder()

    Public Sub New()
        ' One run at a time on this machine, as each run gives the user a new password: the lock is held until
        ' Dispose closes the input of flock's "cat".
        _lock = Process.Start(New ProcessStartInfo("/usr/bin/flock", Path.Combine(Path.GetTempPath(), "backend-sftp-tests.lock") & " -c ""echo ok; cat""") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        ' Blocks until flock has taken the lock and its command echoes "ok". A second run waits
        ' here until the first one's Dispose releases the lock.
        _lock.StandardOutput.ReadLine()
        ' A non-zero exit of the script throws from Run and aborts the fixture before any server
        ' starts.
        Run("/bin/bash", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sftp-test-user.sh") & " " & Password)
        ' Also creates in/ and Folder. The directory named sub.csv matches *.csv but is not a
        ' regular file, so the list and download tests can check that folders are left out.
        Directory.CreateDirectory(Path.Combine(InFolder, "sub.csv"))
        For Each f In Files
            ' The content "Inhalt von <name>" is what the download tests read back. The time is
            ' set only after writing, because writing would move it to now.
            File.WriteAllText(Path.Combine(InFolder, f.Key), "Inhalt von " & f.Key)
            File.SetLastWriteTime(Path.Combine(InFolder, f.Key), f.Value)
        Next
        Dim hostKey = Path.Combine(Folder, "host_ed25519_key"), config = Path.Combine(Folder, "sshd_config")
        ' Quiet ed25519 host key with an empty passphrase (-N ""), so sshd can load it without a
        ' prompt.
        Run("/usr/bin/ssh-keygen", "-q -t ed25519 -N """" -f " & hostKey)
        ' Binding port 0 lets the OS choose a free loopback port. The listener is stopped again so
        ' sshd can bind that port itself.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        ' Allows only password logins for User, with no forwarding or PAM, and forces
        ' internal-sftp rooted at files/. The lines are joined with LF and end in LF, as sshd
        ' reads a Unix config file.
        File.WriteAllText(config, String.Join(vbLf, {
            "ListenAddress 127.0.0.1:" & Port, "HostKey " & hostKey, "PidFile " & Path.Combine(Folder, "sshd.pid"),
            "UsePAM no", "PasswordAuthentication yes", "KbdInteractiveAuthentication no", "PubkeyAuthentication no",
            "AuthorizedKeysFile none", "PermitRootLogin no", "AllowUsers " & User, "AllowTcpForwarding no",
            "X11Forwarding no", "UseDNS no", "ForceCommand internal-sftp -d " & Path.Combine(Folder, "files"),
            "Subsystem sftp internal-sftp"}) & vbLf)
        ' -D keeps sshd in the foreground, so this Process is the server and Kill stops it. -e
        ' sends its log to stderr, which feeds _log.
        _sshd = Process.Start(New ProcessStartInfo("/usr/sbin/sshd", "-D -e -f " & config) With {
            .UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        AddHandler _sshd.ErrorDataReceived, Sub(s, e)
                                                SyncLock _log
                                                    _log.AppendLine(e.Data)
                                                End SyncLock
                                            End Sub
        ' Starts the asynchronous stderr reads. Without this call the handler above never runs.
        _sshd.BeginErrorReadLine()
        ' Polls up to 100 times, 100 ms apart, about 10 seconds in all. The first successful TCP
        ' connect means sshd is listening, and the constructor returns. If sshd has exited,
        ' polling stops at once.
        For i = 1 To 100
            If _sshd.HasExited Then Exit For
            Try
                Using New TcpClient("127.0.0.1", Port)
                End Using
                Return
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        ' Reached on timeout or early exit of sshd. The collected log usually shows why, such as a
        ' config error or a port already in use.
        Throw New InvalidOperationException("sshd startet nicht:" & vbLf & _log.ToString())
    End Sub

    ''' <summary>
    ''' Reads all of stderr before WaitForExit, so a child that writes a lot cannot block on a full
    ''' pipe. A non-zero exit code throws with the command line and its stderr.
    ''' </summary>
    Private Shared Sub Run(program As String, arguments As String)
        Using p = Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardError = True})
            Dim err = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException(program & " " & arguments & ": " & err)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The server is killed and awaited before the folder it serves is deleted. Closing flock's
        ' input last ends its cat, so the next run gets the lock only after this run has cleaned
        ' up.
        If _sshd IsNot Nothing AndAlso Not _sshd.HasExited Then _sshd.Kill() : _sshd.WaitForExit()
        Directory.Delete(Folder, True)
        _lock.StandardInput.Close()
        _lock.WaitForExit()
    End Sub
End Class

''' <summary>
''' IClassFixture shares one fixture, and so one sshd, across all tests of this class, while the
''' constructor below still runs once per test.
''' </summary>
Public Class P021_SftpClientTests
    Implements IClassFixture(Of SftpServerFixture)

    Private ReadOnly _server As SftpServerFixture
    Private ReadOnly _download As String

    Public Sub New(server As SftpServerFixture)
        _server = server
        ' Each test gets its own download folder under Folder, so no test sees another's files.
        ' The folder goes away with Folder in the fixture's Dispose.
        _download = Directory.CreateDirectory(Path.Combine(server.Folder, "down-" & Guid.NewGuid().ToString("N"))).FullName
    End Sub

    Private Function NewClient(remoteDirectory As String) As SftpClient
        Return New SftpClient With {.Server = "127.0.0.1", .Port = _server.Port, .Username = SftpServerFixture.User,
            .Password = _server.Password, .RemoteDirectory = remoteDirectory, .DownloadDirectory = _download}
    End Function

    <Fact>
    Public Sub TestConnection_GoodPassword_OK_WrongPassword_ErrorText()
        ' TestConnection returns "OK" on success and the server's error text otherwise. A wrong
        ' password yields a text containing "denied".
        Assert.Equal("OK", NewClient("in").TestConnection())
        Dim wrong = NewClient("in")
        wrong.Password = "falsch"
        Assert.Contains("denied", wrong.TestConnection())
    End Sub

    <Fact>
    Public Sub ListFiles_AllRegularFiles_AndByPatternWithinFullTimestamps()
        ' Without arguments ListFiles returns only the four regular files, not the sub.csv folder.
        ' Its order is not fixed, hence the OrderBy.
        Assert.Equal({"a.csv", "b.csv", "c.txt", "d.csv"}, NewClient("in").ListFiles().OrderBy(Function(n) n))
        ' b.csv was written on the end day after the end time
        Assert.Equal({"a.csv"}, NewClient("in").ListFiles("*.csv", #1/10/2023#, #1/15/2023 12:00:00 PM#))
    End Sub

    <Fact>
    Public Sub DownloadFiles_ByDateRange_KeepsRemoteTimes_AndReportsProgress()
        ' Uses the absolute path of in/ with a trailing slash instead of "in". The config sets no
        ' ChrootDirectory, so the server resolves the same local folder.
        Dim client = NewClient(_server.InFolder & "/")
        Dim events As New List(Of String)
        AddHandler client.ProcessInit, Sub(m) events.Add(m)
        AddHandler client.ProcessProgress, Sub(m) events.Add(m)
        AddHandler client.ProgressComplete, Sub(m) events.Add(m)

        ' Dates only: a.csv (8:00) passes a start at noon of its day, b.csv (23:30) an end at midnight of its day.
        Dim files = client.DownloadFiles("*.csv", #1/10/2023 12:00:00 PM#, #1/15/2023#)

        ' d.csv lies after the end day and c.txt fails the pattern, which leaves exactly a.csv and
        ' b.csv.
        Assert.Equal({"a.csv", "b.csv"}, files.Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n))
        For Each f In files
            Assert.Equal(_download, Path.GetDirectoryName(f))
            Assert.Equal("Inhalt von " & Path.GetFileName(f), File.ReadAllText(f))
            ' The downloaded copy keeps the remote modification time, not the time of download.
            Assert.Equal(SftpServerFixture.Files(Path.GetFileName(f)), File.GetLastWriteTime(f))
        Next
        ' One init message, one progress message per file counting "n von total", then one
        ' completion message. This fixes both the order of the events and their texts.
        Assert.Equal({"Beginne Download", "1 von 2 heruntergeladen.", "2 von 2 heruntergeladen.", "Download beendet. 2 heruntergeladen."}, events)
    End Sub

    <Fact>
    Public Sub DownloadFile_RelativeRemoteDirectory_ReplacesLocalFile_KeepsTime()
        Dim target = Path.Combine(_download, "c.txt")
        ' The old local file is longer than the remote one. An exact content match afterwards
        ' shows the file was replaced, not overwritten in place with leftover bytes.
        File.WriteAllText(target, "ein älterer, längerer Stand dieser Datei")

        NewClient("in").DownloadFile("c.txt")

        Assert.Equal("Inhalt von c.txt", File.ReadAllText(target))
        Assert.Equal(SftpServerFixture.Files("c.txt"), File.GetLastWriteTime(target))
    End Sub

    <Fact>
    Public Sub DownloadFile_MissingFileOrFolder_ThrowsSftpFileNotFound()
        Dim client = NewClient("in")
        ' A missing name and a directory name both raise SftpFileNotFoundException, and no empty
        ' local file is left behind for the missing one.
        Assert.Throws(Of SftpFileNotFoundException)(Sub() client.DownloadFile("fehlt.csv"))
        Assert.Throws(Of SftpFileNotFoundException)(Sub() client.DownloadFile("sub.csv"))
        Assert.False(File.Exists(Path.Combine(_download, "fehlt.csv")))
    End Sub
End Class
