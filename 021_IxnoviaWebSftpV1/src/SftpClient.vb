' Wraps the SSH.NET SFTP client to test a connection, list files and download files from one
' remote directory, all configured through the public properties. Each public call builds fresh
' settings with CreateConnectionInfo, opens its own client in a Using block and disconnects before
' returning, so calls share no connection. The filtered listing and the bulk download keep only
' regular files whose names match a wildcard pattern and whose last write time falls in a range.
' They turn the pattern into an anchored regex first. Every download runs through the private
' DownloadFile overload, which writes into DownloadDirectory and copies the remote timestamp onto
' the local file.
Imports System.Text.RegularExpressions
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports System.IO
Imports Renci.SshNet.Common

Public Class SftpClient
    ''' <summary>
    ''' Only DownloadFiles raises these events, and only when more than one file matches.
    ''' ProcessInit comes first, then one ProcessProgress per file, then ProgressComplete, or
    ''' ProgressFailed if an exception occurs once progress has started.
    ''' </summary>
    Public Event ProcessInit(message As String)
    Public Event ProcessProgress(message As String)
    Public Event ProgressComplete(message As String)
    Public Event ProgressFailed()

    Property Server As String = ""
    Property Username As String = ""
    Property Password As String = ""
    ''' <summary>
    ''' A blank or whitespace value means a direct connection, and the proxy settings below are then
    ''' ignored.
    ''' </summary>
    Property ProxyServer As String = ""
    Property ProxyPort As Integer = 0
    Property ProxyUsername As String = ""
    Property ProxyPassword As String = ""
    Property ProxyType As ProxyTypeEnum = ProxyTypeEnum.HTTP
    Property DownloadDirectory As String = ""
    ''' <summary>
    ''' The listing methods pass this to ListDirectory as it is. The single-file download instead
    ''' changes into it first and only when it is not empty.
    ''' </summary>
    Property RemoteDirectory As String = "/"
    Property Port As Integer = 22

    Public Enum ProxyTypeEnum
        HTTP = 0
        SOCKS4 = 1
        SOCKS5 = 2
    End Enum

    ''' <summary>
    ''' Never throws. It returns "OK" when Connect succeeds and the exception's message otherwise.
    ''' </summary>
    Public Function TestConnection() As String
        Dim _returnValue As String = "Verbindung konnte nicht hergestellt werden."
        Try

            Using client As New Renci.SshNet.SftpClient(CreateConnectionInfo())
                client.Connect()
                _returnValue = "OK"
                client.Disconnect()
            End Using

        Catch ex As Exception
            _returnValue = ex.Message
        End Try
        Return _returnValue
    End Function

    ''' <summary>
    ''' Both bounds are inclusive and are compared with the full timestamp. An endDate at midnight
    ''' therefore leaves out files written later that same day, which DownloadFiles would include.
    ''' </summary>
    Public Function ListFiles(pattern As String, startDate As Date, endDate As Date) As List(Of String)
        Dim _returnValue As New List(Of String)

        Using client As New Renci.SshNet.SftpClient(CreateConnectionInfo())
            client.Connect()
            Dim _wildcardToRegex As New Regex(WildcardToRegex(pattern))

            For Each sftpFile In client.ListDirectory(RemoteDirectory)
                If sftpFile.IsRegularFile AndAlso _wildcardToRegex.IsMatch(sftpFile.Name) Then
                    If sftpFile.LastWriteTime >= startDate AndAlso sftpFile.LastWriteTime <= endDate Then
                        _returnValue.Add(sftpFile.Name)
                    End If
                End If
            Next

            client.Disconnect()
        End Using

        Return _returnValue
    End Function

    ''' <summary>
    ''' Returns every regular file name in RemoteDirectory, with no pattern or date filter.
    ''' </summary>
    Public Function ListFiles() As List(Of String)
        Dim _returnValue As New List(Of String)

        Using client As New Renci.SshNet.SftpClient(CreateConnectionInfo())
            client.Connect()

            For Each sftpFile In client.ListDirectory(RemoteDirectory)
                If sftpFile.IsRegularFile Then
                    _returnValue.Add(sftpFile.Name)
                End If
            Next

            client.Disconnect()
        End Using

        Return _returnValue
    End Function

    ''' <summary>
    ''' Any exception inside the Try is rewrapped as a "not found" SftpFileNotFoundException with
    ''' the original as its inner exception. That includes the "not a regular file" case and
    ''' failures while writing locally.
    ''' </summary>
    Public Sub DownloadFile(filename As String)
        Using client As New Renci.SshNet.SftpClient(CreateConnectionInfo())
            Dim _sftpFile As SftpFile
            client.Connect()
            If Not String.IsNullOrEmpty(RemoteDirectory) Then
                client.ChangeDirectory(RemoteDirectory)
            End If
            Try
                ' The filename resolves relative to the directory set by ChangeDirectory above.
                _sftpFile = client.Get(filename)
                If _sftpFile.IsRegularFile Then
                    DownloadFile(client, _sftpFile)

                Else
                    ' sftpfile is a directory
                    Throw New SftpFileNotFoundException("File " & filename & " is not a regular file on sftp server")
                End If
            Catch ex As Exception
                ' file not present
                Throw New SftpFileNotFoundException("File " & filename & " not found on sftp server", ex)
            End Try
            client.Disconnect()

        End Using
    End Sub

    ''' <summary>
    ''' Only the date part of startDate counts, but endDate is compared whole against each file's
    ''' date. For an endDate at midnight, a file written at 15:00 that day has a date equal to
    ''' endDate and is kept.
    ''' </summary>
    Public Function DownloadFiles(pattern As String, startDate As Date, endDate As Date) As List(Of String)
        Dim _returnValue As New List(Of String)
        Dim _showProgress As Boolean = False
        Try
            Using client As New Renci.SshNet.SftpClient(CreateConnectionInfo())
                client.Connect()

                Dim _wildCardToRegular As New Regex(WildcardToRegex(pattern))
                Dim _totalCount As Integer = 0
                Dim allFiles As List(Of SftpFile) = client.ListDirectory(RemoteDirectory).ToList()
                Dim filteredFiles As List(Of SftpFile) = Nothing
                If (allFiles IsNot Nothing) AndAlso (allFiles.Count > 0) Then
                    filteredFiles = allFiles.Where(Function(sftpFile)
                                                       If Not sftpFile.IsRegularFile Then Return False
                                                       If Not _wildCardToRegular.IsMatch(sftpFile.Name) Then Return False
                                                       If sftpFile.LastWriteTime.Date < startDate.Date Then Return False
                                                       If sftpFile.LastWriteTime.Date > endDate Then Return False
                                                       Return True
                                                   End Function).ToList()
                End If
                If (Not filteredFiles Is Nothing) AndAlso (filteredFiles.Count > 0) Then
                    ' A single matching file downloads with no events at all.
                    If filteredFiles.Count > 1 Then _showProgress = True
                    If _showProgress Then
                        RaiseEvent ProcessInit("Beginne Download")
                    End If
                    For Each _sftpFile As SftpFile In filteredFiles
                        Dim _filename As String = DownloadFile(client, _sftpFile)
                        If _showProgress Then
                            _totalCount += 1
                            RaiseEvent ProcessProgress(_totalCount.ToString() & " von " & filteredFiles.Count.ToString() & " heruntergeladen.")
                        End If
                        _returnValue.Add(_filename)
                    Next
                End If

                client.Disconnect()
                If _showProgress Then RaiseEvent ProgressComplete("Download beendet. " & _totalCount.ToString() & " heruntergeladen.")

            End Using
        Catch ex As Exception
            If _showProgress Then
                RaiseEvent ProgressFailed()
            End If
            ' ProgressFailed fires only if progress had begun. The exception is then passed on to
            ' the caller.
            Throw ex
        End Try
        Return _returnValue
    End Function

    ''' <summary>
    ''' Escape turns "*.csv" into "\*\.csv", and the replacements then give "^.*\.csv$". The anchors
    ''' make the whole name match, not just a part of it.
    ''' </summary>
    Private Function WildcardToRegex(pattern As String) As String
        Return "^" & Regex.Escape(pattern).Replace("\*", ".*").Replace("\?", ".") & "$"
    End Function

    ''' <summary>
    ''' File.Create overwrites any existing local file with the same name. Returns the full local
    ''' path.
    ''' </summary>
    Private Function DownloadFile(client As Renci.SshNet.SftpClient, fileToDownload As SftpFile) As String
        Dim _targetFilename As String = Path.Combine(DownloadDirectory, fileToDownload.Name)
        Using _stream As Stream = File.Create(_targetFilename)
            ' FullName is the server's absolute path of the file, also for a relative RemoteDirectory.
            client.DownloadFile(fileToDownload.FullName, _stream)
        End Using
        ' The times are set after the Using block, once the stream is closed, so the writes cannot
        ' overwrite them. Both take the remote LastWriteTime.
        File.SetCreationTime(_targetFilename, fileToDownload.LastWriteTime)
        File.SetLastWriteTime(_targetFilename, fileToDownload.LastWriteTime)
        Return _targetFilename
    End Function

    Private Function CreateConnectionInfo() As ConnectionInfo
        If String.IsNullOrWhiteSpace(ProxyServer) Then
            Return New PasswordConnectionInfo(Server, Port, Username, Password)
        Else
            ' Any ProxyType value other than SOCKS4 or SOCKS5 stays HTTP.
            Dim _proxyType As ProxyTypes = ProxyTypes.Http
            If ProxyType = ProxyTypeEnum.SOCKS4 Then _proxyType = ProxyTypes.Socks4
            If ProxyType = ProxyTypeEnum.SOCKS5 Then _proxyType = ProxyTypes.Socks5
            Dim _authenticationMethod As AuthenticationMethod = New PasswordAuthenticationMethod(Username, Password)
            Return New ConnectionInfo(Server, Port, Username, _proxyType, ProxyServer, ProxyPort, ProxyUsername, ProxyPassword, New AuthenticationMethod() {_authenticationMethod})
        End If
    End Function

End Class

''' <summary>
''' Thrown by the public DownloadFile when the named file cannot be fetched as a regular file.
''' </summary>
Public Class SftpFileNotFoundException
    Inherits Exception

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(message As String, innerException As Exception)
        MyBase.New(message, innerException)
    End Sub

End Class
