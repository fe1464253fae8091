Imports System.IO
Imports ixnoviaUniversal
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' xUnit builds a new instance for each test, so every test gets its own temp folder and registry
''' key. The constructor creates them and Dispose removes them.
''' </summary>
Public Class P034_ixnoviaUniversalTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID suffix keeps repeated or parallel runs from sharing a folder or a registry key.
    ''' </summary>
    Private ReadOnly _Folder As String = Path.Combine(Path.GetTempPath(), "P034_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _RegistryPath As String = "Software\ixnovia\VbTests\" & Guid.NewGuid().ToString("N")

    Public Sub New()
        Directory.CreateDirectory(_Folder)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(_RegistryPath)
            ' NewManager passes only _RegistryPath. The manager finds the data folder through this
            ' DataPath value, as the assertion on manager.DataPath shows.
            key.SetValue("DataPath", _Folder)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Passing False lets Dispose continue when the key is already gone. The recursive delete
        ' also removes database and lock files left behind by tests that never call Close.
        Registry.CurrentUser.DeleteSubKeyTree(_RegistryPath, False)
        Directory.Delete(_Folder, True)
    End Sub

    Private Function WriteFile(name As String, content As String) As String
        Dim fileName As String = Path.Combine(_Folder, name)
        File.WriteAllText(fileName, content)
        Return fileName
    End Function

#Region "Messenger"

    <Fact>
    Public Sub Messenger_LoadsMessagesAndFillsPlaceholders()
        Dim messenger As New Messenger
        ' Message 24's text spans several indented lines. The assertions expect the outer blank
        ' lines and the indentation removed, and the inner lines joined with vbNewLine.
        messenger.LoadMessageFile(WriteFile("Msgs.xml",
            "<Messages Title=""Test"">" & vbLf &
            "  <Message Id=""5"" Icon=""Information"">Die Datenbank wurde neu angelegt.</Message>" & vbLf &
            "  <Message Id=""24"" Icon=""Warning"" Buttons=""AbortRetryIgnore"" DefaultButton=""2"">" & vbLf &
            "    Datei {0} verdichtet:" & vbLf &
            "    {1:N2} EUR am {2:d}" & vbLf &
            "  </Message>" & vbLf &
            "</Messages>"))

        Assert.Equal("Die Datenbank wurde neu angelegt.", messenger.Message(5).Text())
        ' The arguments fill composite-format placeholders, and the expected text uses German
        ' number and date formatting.
        Assert.Equal("Datei Lohn.xlsx verdichtet:" & vbNewLine & "1.234,50 EUR am 31.01.2024", messenger.Message(24).Text("Lohn.xlsx", 1234.5, #1/31/2024#))
        ' Without arguments, Text returns the stored template with its placeholders untouched.
        Assert.Equal("Datei {0} verdichtet:" & vbNewLine & "{1:N2} EUR am {2:d}", messenger.Message(24).Text())
        ' An unknown id throws instead of returning Nothing.
        Assert.Throws(Of KeyNotFoundException)(Function() messenger.Message(6))
    End Sub

    <Fact>
    Public Sub Messenger_RejectsMissingOrMalformedFile()
        Dim messenger As New Messenger
        Assert.Throws(Of FileNotFoundException)(Sub() messenger.LoadMessageFile(Path.Combine(_Folder, "fehlt.xml")))
        Assert.Throws(Of Xml.XmlException)(Sub() messenger.LoadMessageFile(WriteFile("a.xml", "<Messages><Message Id=""1"">Text</Messages>")))
        ' Content problems raise FormatException: a wrong root element, a non-numeric Id, a
        ' duplicate Id, an unknown Icon and a DefaultButton of 4. Unparsable XML raises
        ' XmlException instead.
        Assert.Throws(Of FormatException)(Sub() messenger.LoadMessageFile(WriteFile("b.xml", "<Meldungen><Message Id=""1"">Text</Message></Meldungen>")))
        Assert.Throws(Of FormatException)(Sub() messenger.LoadMessageFile(WriteFile("c.xml", "<Messages><Message Id=""eins"">Text</Message></Messages>")))
        Assert.Throws(Of FormatException)(Sub() messenger.LoadMessageFile(WriteFile("d.xml", "<Messages><Message Id=""1"">A</Message><Message Id=""1"">B</Message></Messages>")))
        Assert.Throws(Of FormatException)(Sub() messenger.LoadMessageFile(WriteFile("e.xml", "<Messages><Message Id=""1"" Icon=""Blau"">Text</Message></Messages>")))
        Assert.Throws(Of FormatException)(Sub() messenger.LoadMessageFile(WriteFile("f.xml", "<Messages><Message Id=""1"" DefaultButton=""4"">Text</Message></Messages>")))
    End Sub

#End Region

#Region "xmlDBManager"

    ''' <summary>
    ''' The manager reads the Version column of tabDataBaseVersion and compares it with the required
    ''' "2.0".
    ''' </summary>
    Private Shared Function NewDataSet() As DataSet
        Dim dataSet As New DataSet("dtsTest")
        dataSet.Tables.Add("tabDataBaseVersion").Columns.Add("Version", GetType(String))
        dataSet.Tables.Add("tabSettings").Columns.Add("Name", GetType(String))
        Return dataSet
    End Function

    ''' <summary>
    ''' The create callback fills a newly created database, which the later assertions see as
    ''' version "2.0" and name "neu".
    ''' </summary>
    Private Shared Sub Create(dataSet As DataSet)
        dataSet.Tables("tabDataBaseVersion").Rows.Add("2.0")
        dataSet.Tables("tabSettings").Rows.Add("neu")
    End Sub

    ''' <summary>
    ''' The arguments are the registry path, data set, database file name, required version, lock
    ''' file name and create callback. The default update callback throws, so any unexpected version
    ''' update fails the test.
    ''' </summary>
    Private Function NewManager(dataSet As DataSet, Optional update As Func(Of String, String, String, Boolean) = Nothing) As xmlDBManager
        Return New xmlDBManager(_RegistryPath, dataSet, "TestDB.xml", "2.0", "Test.lck", AddressOf Create,
                                If(update, Function(f, c, r) As Boolean
                                               Throw New InvalidOperationException("keine Aktualisierung erwartet")
                                           End Function))
    End Function

    <Fact>
    Public Sub XmlDBManager_CreatesSavesAndReloadsDataBase()
        Dim dataSet As DataSet = NewDataSet()
        Using manager As xmlDBManager = NewManager(dataSet)
            ' A first Load in an empty folder creates the database and writes the lock file. Close
            ' must delete that lock file again.
            manager.Load()
            Assert.True(manager.DataBaseCreated)
            Assert.Equal(_Folder, manager.DataPath)
            Assert.True(File.Exists(Path.Combine(_Folder, "Test.lck")))
            dataSet.Tables("tabSettings").Rows(0)("Name") = "geändert"
            manager.Save(False)
            manager.Close()
            Assert.False(File.Exists(Path.Combine(_Folder, "Test.lck")))
        End Using

        Dim reloaded As DataSet = NewDataSet()
        Using manager As xmlDBManager = NewManager(reloaded)
            manager.Load()
            ' The second manager finds the saved file, so nothing is created, the data is
            ' writable, and the change survives the round trip.
            Assert.False(manager.DataBaseCreated)
            Assert.False(manager.IsReadonly)
            Assert.Equal("geändert", reloaded.Tables("tabSettings").Rows(0)("Name"))
        End Using
    End Sub

    <Fact>
    Public Sub XmlDBManager_UpdatesOlderVersionOrRefuses()
        Dim old As DataSet = NewDataSet()
        old.Tables("tabDataBaseVersion").Rows.Add("1.0")
        old.Tables("tabSettings").Rows.Add("alt")
        Dim fileName As String = Path.Combine(_Folder, "TestDB.xml")
        ' Writes a version "1.0" file directly, so every Load below must go through the update
        ' callback.
        old.WriteXml(fileName)

        ' Eine Aktualisierung, die die Version nicht hebt, und ein Abbruch durch den Benutzer lassen die Datei unverändert.
        Assert.Throws(Of xmlDBManager.DataBaseUpdateException)(Sub() NewManager(NewDataSet(), Function(f, c, r) True).Load())
        Assert.Throws(Of xmlDBManager.UserAbortedException)(Sub() NewManager(NewDataSet(), Function(f, c, r) As Boolean
                                                                                               Throw New xmlDBManager.UserAbortedException("Abbruch")
                                                                                           End Function).Load())

        Dim calls As New List(Of String)
        Dim dataSet As DataSet = NewDataSet()
        ' The callback gets the file path, the stored version and the required version, and must
        ' rewrite the file itself. Afterwards the manager loads the updated file, so the new
        ' version and the old data both arrive in the data set.
        Using manager As xmlDBManager = NewManager(dataSet, Function(file, current, required)
                                                                calls.Add(file & "|" & current & "|" & required)
                                                                Dim stored As New DataSet
                                                                stored.ReadXml(file)
                                                                stored.Tables("tabDataBaseVersion").Rows(0)("Version") = required
                                                                stored.WriteXml(file)
                                                                Return True
                                                            End Function)
            manager.Load()
            Assert.False(manager.DataBaseCreated)
        End Using
        Assert.Equal({fileName & "|1.0|2.0"}, calls)
        Assert.Equal("2.0", dataSet.Tables("tabDataBaseVersion").Rows(0)("Version"))
        Assert.Equal("alt", dataSet.Tables("tabSettings").Rows(0)("Name"))
    End Sub

    <Fact>
    Public Sub XmlDBManager_RefusesLockOfAnotherUser()
        ' The manager is never closed, so its lock entry stays in the file.
        NewManager(NewDataSet()).Load()   ' legt die Datenbank an und sperrt sie für diesen Benutzer (ohne Close)
        Dim lockFile As String = Path.Combine(_Folder, "Test.lck")
        ' Lock entries are one line each, with database file, machine and user separated by
        ' semicolons. This one imitates another machine holding the database.
        File.AppendAllText(lockFile, Path.Combine(_Folder, "TestDB.xml") & ";ANDERER-PC;anna" & vbCrLf)

        Assert.Throws(Of xmlDBManager.DataBaseCanNotLockException)(Sub() NewManager(NewDataSet()).Load())

        Dim dataSet As DataSet = NewDataSet()
        Dim manager As xmlDBManager = NewManager(dataSet)
        ' With LoadWhenLocked the data still loads but read-only: Save throws, and Close leaves
        ' the other machine's entry in place.
        manager.LoadWhenLocked = True
        manager.Load()
        Assert.True(manager.IsReadonly)
        Assert.Equal("neu", dataSet.Tables("tabSettings").Rows(0)("Name"))
        Assert.Throws(Of InvalidOperationException)(Sub() manager.Save(False))
        manager.Close()
        Assert.Contains("ANDERER-PC;anna", File.ReadAllText(lockFile))
    End Sub

#End Region

    <Fact>
    Public Sub IntegerValidator_ChecksBoundsEmptyAndZero()
        ' Valid values lie between 5 and 36000. Empty input is refused, zero is allowed outside
        ' the bounds, and failures report message 980 through InValidateMessage.
        Dim validator As New Validators.IntegerValidator("ConnectionTimeout") With {
            .BasicType = GetType(Int32), .LowerBound = 5, .UpperBound = 36000, .EmptyAllowed = False, .ZeroAllowed = True, .GeneralMessage = 980}

        ' Surrounding blanks are ignored, and "0" passes below the lower bound only because
        ' ZeroAllowed is set. A valid result resets InValidateMessage to -1.
        For Each value As String In {"5", " 36000 ", "0"}
            Assert.True(validator.Validate(value), value)
            Assert.Equal(-1, validator.InValidateMessage)
        Next
        ' Whitespace-only input counts as empty, "5,5" and "abc" are not integers, and
        ' "3000000000" exceeds the Int32 range.
        For Each value As String In {"4", "36001", "", "  ", "-3", "5,5", "abc", "3000000000"}
            Assert.False(validator.Validate(value), value)
            Assert.Equal(980, validator.InValidateMessage)
        Next

        validator.ZeroAllowed = False
        validator.EmptyAllowed = True
        validator.LowerBound = -10
        ' With ZeroAllowed False, zero is refused even inside the widened -10..36000 range, while
        ' empty input is now accepted.
        Assert.False(validator.Validate("0"))
        Assert.True(validator.Validate(""))
        Assert.True(validator.Validate("-3"))
    End Sub

End Class
