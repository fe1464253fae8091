''' <summary>
''' Hält das typisierte DataSet eines Programms als XML-Datei (DataSet.WriteXml) in dessen Datenverzeichnis.
''' Das Datenverzeichnis steht unter HKEY_CURRENT_USER\&lt;registryPath&gt; im Wert "DataPath"; fehlt er, wird
''' &lt;Anwendungsdaten&gt;\&lt;registryPath ohne "Software\"&gt; eingetragen. Load legt eine fehlende Datenbank mit der
''' Anlege-Aktion an, ruft bei abweichender Version (Tabelle tabDataBaseVersion, Spalte Version, erste Zeile) die
''' Aktualisierungsfunktion (Dateiname, gespeicherte Version, verlangte Version) und trägt den Benutzer in die
''' Sperrdatei im Datenverzeichnis ein: eine Zeile "Datenbankdatei;Computer;Benutzer" je Benutzer (Windows-1252).
''' Steht dort ein anderer Computer oder Benutzer, wirft Load DataBaseCanNotLockException oder öffnet die Datenbank
''' mit LoadWhenLocked schreibgeschützt. Close nimmt den eigenen Eintrag wieder heraus.
''' </summary>
Public Class xmlDBManager
    Implements IDisposable

#Region "Ausnahmen"

    Public Class DataBaseCanNotLockException
        Inherits ApplicationException
        Public Sub New(message As String, Optional innerException As Exception = Nothing)
            MyBase.New(message, innerException)
        End Sub
    End Class

    Public Class DataBaseCanNotUnlockException
        Inherits ApplicationException
        Public Sub New(message As String, Optional innerException As Exception = Nothing)
            MyBase.New(message, innerException)
        End Sub
    End Class

    Public Class UserAbortedException
        Inherits ApplicationException
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class DataBaseUpdateException
        Inherits ApplicationException
        Public Sub New(message As String, Optional innerException As Exception = Nothing)
            MyBase.New(message, innerException)
        End Sub
    End Class

    Public Class DataBaseCreateException
        Inherits ApplicationException
        Public Sub New(message As String, Optional innerException As Exception = Nothing)
            MyBase.New(message, innerException)
        End Sub
    End Class

#End Region

#Region "Member"

    Private Const DataPathValueName As String = "DataPath"

    Private ReadOnly _DataSet As DataSet
    Private ReadOnly _DataBaseFileName As String
    Private ReadOnly _RequiredVersion As String
    Private ReadOnly _LockFileName As String
    Private ReadOnly _CreateAction As Action(Of DataSet)
    Private ReadOnly _UpdateFunction As Func(Of String, String, String, Boolean)
    Private ReadOnly _DataPath As String

    Private _IsLocked As Boolean = False
    Private _IsReadonly As Boolean = False
    Private _DataBaseCreated As Boolean = False
    Private _Disposed As Boolean = False

#End Region

    Public Sub New(ByVal registryPath As String, ByVal dataSet As DataSet, ByVal dataBaseFileName As String, ByVal requiredVersion As String,
                   ByVal lockFileName As String, ByVal createAction As Action(Of DataSet), ByVal updateFunction As Func(Of String, String, String, Boolean))
        _DataSet = dataSet
        _DataBaseFileName = dataBaseFileName
        _RequiredVersion = requiredVersion
        _LockFileName = lockFileName
        _CreateAction = createAction
        _UpdateFunction = updateFunction
        _DataPath = GetDataPath(registryPath)
    End Sub

#Region "Eigenschaften"

    ''' <summary>True: eine von anderen gesperrte Datenbank wird schreibgeschützt geladen statt abgelehnt.</summary>
    Public Property LoadWhenLocked As Boolean = False

    ''' <summary>True: Laden und Speichern zeigen ein kleines Fortschrittsfenster.</summary>
    Public Property EnableProgressForms As Boolean = False

    ''' <summary>True, wenn Load die Datenbank neu angelegt hat.</summary>
    Public ReadOnly Property DataBaseCreated As Boolean
        Get
            Return _DataBaseCreated
        End Get
    End Property

    ''' <summary>Datenverzeichnis ohne abschließendes Trennzeichen.</summary>
    Public ReadOnly Property DataPath As String
        Get
            Return _DataPath
        End Get
    End Property

    ''' <summary>True, wenn die Datenbank wegen der Sperre eines anderen Benutzers schreibgeschützt geladen wurde.</summary>
    Public ReadOnly Property IsReadonly As Boolean
        Get
            Return _IsReadonly
        End Get
    End Property

    Private ReadOnly Property DataBaseFullFileName As String
        Get
            Return Path.Combine(_DataPath, _DataBaseFileName)
        End Get
    End Property

#End Region

#Region "Methoden"

    ''' <summary>
    ''' Legt die Datenbank an oder aktualisiert sie, sperrt sie für diesen Benutzer und liest sie in das DataSet.
    ''' </summary>
    Public Sub Load()
        Dim fileName As String = DataBaseFullFileName
        Directory.CreateDirectory(_DataPath)
        _DataBaseCreated = False

        If Not File.Exists(fileName) Then
            Try
                _DataSet.Clear()
                _CreateAction(_DataSet)
                _DataSet.AcceptChanges()
                _DataSet.WriteXml(fileName)
            Catch ex As Exception
                Throw New DataBaseCreateException("Die Datenbank " & fileName & " konnte nicht angelegt werden: " & ex.Message, ex)
            End Try
            _DataBaseCreated = True
        Else
            Dim storedVersion As String = ReadStoredVersion(fileName)
            If storedVersion <> _RequiredVersion Then
                Try
                    _UpdateFunction(fileName, storedVersion, _RequiredVersion)
                Catch ex As UserAbortedException
                    Throw
                Catch ex As Exception
                    Throw New DataBaseUpdateException("Die Datenbank " & fileName & " konnte nicht auf Version " & _RequiredVersion & " aktualisiert werden: " & ex.Message, ex)
                End Try
                ' Maßgeblich ist die Version in der Datei nach der Aktualisierung, nicht der Rückgabewert.
                storedVersion = ReadStoredVersion(fileName)
                If storedVersion <> _RequiredVersion Then
                    Throw New DataBaseUpdateException("Die Datenbank " & fileName & " hat die Version " & storedVersion & " statt " & _RequiredVersion & ".")
                End If
            End If
        End If

        Lock()

        Dim progressForm As Form = ShowProgressForm("Die Datenbank wird geladen ...")
        Try
            _DataSet.Clear()
            _DataSet.ReadXml(fileName)
            _DataSet.AcceptChanges()
        Finally
            If progressForm IsNot Nothing Then progressForm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Schreibt das DataSet in die Datenbankdatei; emergency (Speichern im Fehlerfall) zeigt kein Fortschrittsfenster.
    ''' </summary>
    Public Sub Save(ByVal emergency As Boolean)
        If Not _IsLocked Then Throw New InvalidOperationException("Die Datenbank ist nicht zum Schreiben geöffnet.")
        Dim progressForm As Form = If(emergency, Nothing, ShowProgressForm("Die Datenbank wird gespeichert ..."))
        Try
            _DataSet.WriteXml(DataBaseFullFileName)
        Finally
            If progressForm IsNot Nothing Then progressForm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Nimmt den Eintrag dieses Benutzers aus der Sperrdatei; die leere Sperrdatei wird gelöscht.
    ''' </summary>
    Public Sub Close()
        If Not _IsLocked Then Return
        Try
            Dim others As List(Of String()) = ReadLockEntries().Where(Function(entry) Not IsOwnEntry(entry)).ToList()
            If others.Count = 0 Then
                File.Delete(LockFullFileName)
            Else
                WriteLockEntries(others)
            End If
        Catch ex As Exception
            Throw New DataBaseCanNotUnlockException("Die Sperre der Datenbank " & DataBaseFullFileName & " konnte nicht aufgehoben werden: " & ex.Message, ex)
        End Try
        _IsLocked = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _Disposed Then Close()
        _Disposed = True
    End Sub

    Private Sub Lock()
        Dim others As List(Of String()) = ReadLockEntries().Where(Function(entry) Not IsOwnEntry(entry)).ToList()
        If others.Count > 0 Then
            If Not LoadWhenLocked Then
                Throw New DataBaseCanNotLockException("Die Datenbank " & DataBaseFullFileName & " wird bereits verwendet von: " &
                                                      String.Join(", ", others.Select(Function(entry) entry(2) & " (" & entry(1) & ")")))
            End If
            _IsReadonly = True
            Return
        End If
        Try
            WriteLockEntries({New String() {DataBaseFullFileName, My.Computer.Name, My.User.Name}})
        Catch ex As Exception
            Throw New DataBaseCanNotLockException("Die Datenbank " & DataBaseFullFileName & " konnte nicht gesperrt werden: " & ex.Message, ex)
        End Try
        _IsLocked = True
        _IsReadonly = False
    End Sub

    Private ReadOnly Property LockFullFileName As String
        Get
            Return Path.Combine(_DataPath, _LockFileName)
        End Get
    End Property

    ''' <summary>Einträge der Sperrdatei als (Datei, Computer, Benutzer); leere Zeilen entfallen.</summary>
    Private Function ReadLockEntries() As List(Of String())
        If Not File.Exists(LockFullFileName) Then Return New List(Of String())
        Return File.ReadAllLines(LockFullFileName, Text.Encoding.GetEncoding(1252)) _
                   .Where(Function(line) line.Trim.Length > 0) _
                   .Select(Function(line) (line & ";;").Split(";"c)).ToList()
    End Function

    Private Sub WriteLockEntries(entries As IEnumerable(Of String()))
        File.WriteAllLines(LockFullFileName, entries.Select(Function(entry) String.Join(";", entry, 0, 3)), Text.Encoding.GetEncoding(1252))
    End Sub

    ''' <summary>Ein Eintrag gehört diesem Benutzer, wenn Computer und Benutzer (wie My.User.Name der Programme) übereinstimmen.</summary>
    Private Shared Function IsOwnEntry(entry As String()) As Boolean
        Return entry(1) = My.Computer.Name AndAlso entry(2) = My.User.Name
    End Function

    Private Shared Function ReadStoredVersion(fileName As String) As String
        Using stored As New DataSet
            stored.ReadXml(fileName)
            Dim table As DataTable = stored.Tables("tabDataBaseVersion")
            If table Is Nothing OrElse table.Rows.Count = 0 OrElse Not table.Columns.Contains("Version") Then Return ""
            Return table.Rows(0)("Version").ToString.Trim
        End Using
    End Function

    Private Shared Function GetDataPath(registryPath As String) As String
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(registryPath)
            Dim dataPath As String = TryCast(key.GetValue(DataPathValueName), String)
            If String.IsNullOrWhiteSpace(dataPath) Then
                Dim relativePath As String = If(registryPath.StartsWith("Software\", StringComparison.OrdinalIgnoreCase), registryPath.Substring(9), registryPath)
                dataPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), relativePath.Replace("\"c, Path.DirectorySeparatorChar))
                key.SetValue(DataPathValueName, dataPath)
            End If
            Return dataPath.TrimEnd("\"c, "/"c)
        End Using
    End Function

    Private Function ShowProgressForm(message As String) As Form
        If Not EnableProgressForms Then Return Nothing
        Dim progressForm As New Form With {.Text = "Datenbank", .FormBorderStyle = FormBorderStyle.FixedToolWindow, .ControlBox = False,
                                           .ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterScreen, .ClientSize = New Size(320, 60)}
        progressForm.Controls.Add(New Label With {.Text = message, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        progressForm.Show()
        progressForm.Refresh()
        Return progressForm
    End Function

#End Region

End Class
