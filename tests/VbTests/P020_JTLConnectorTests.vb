Imports System.IO
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Zip
Imports Ixnovia.Application.JTLConnector
Imports Microsoft.Win32
Imports Newtonsoft.Json.Linq
Imports Xunit

''' <summary>
''' 020 through clsJTLConnectorBase as frmMain joins it: Init, Validate, ExportJTLInvoices (against the SQL Server
''' stand-in) and DecryptInvoiceNREIFile. The settings database lives in a temp folder that the registry value
''' DataPath points at for the time of the test.
''' </summary>
Public Class P020_JTLConnectorTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own settings folder, and the previous DataPath value is kept so Dispose
    ''' can put it back.
    ''' </summary>
    Private ReadOnly _Folder As String = Path.Combine(Path.GetTempPath(), "P020_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _OldDataPath As Object

    Public Sub New()
        ' clsJTLConnectorBase reads its message file beside the program; the runner may shadow-copy 020, so it goes there too.
        Dim messageFile As String = Path.Combine(Path.GetDirectoryName(GetType(clsJTLConnectorBase).Assembly.Location), "JTLConnectorMsgs.xml")
        ' The file is copied only when missing, since all tests share the program folder.
        If Not File.Exists(messageFile) Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "JTLConnectorMsgs.xml"), messageFile)
        Directory.CreateDirectory(_Folder)
        ' CreateSubKey opens the key under HKEY_CURRENT_USER or creates it. GetValue returns
        ' Nothing when DataPath did not exist.
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(clsJTLConnectorBase.RegistryPath)
            _OldDataPath = key.GetValue("DataPath")
            key.SetValue("DataPath", _Folder)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(clsJTLConnectorBase.RegistryPath)
            ' If there was no old value, DataPath is removed again; False keeps a missing value
            ' from throwing. Otherwise the old path is written back.
            If _OldDataPath Is Nothing Then key.DeleteValue("DataPath", False) Else key.SetValue("DataPath", _OldDataPath)
        End Using
        ' The folder is deleted together with the settings database, the lock file and any backup
        ' folder in it.
        Directory.Delete(_Folder, True)
    End Sub

    ''' <summary>
    ''' Returns the trimmed content of the lock file, or "" when there is none. "" after a run means
    ''' the lock was released.
    ''' </summary>
    Private ReadOnly Property LockFileEntries As String
        Get
            Dim lockFile As String = Path.Combine(_Folder, clsJTLConnectorBase.LOCKFILENAME)
            Return If(File.Exists(lockFile), File.ReadAllText(lockFile).Trim(), "")
        End Get
    End Property

    ''' <summary>Runs the action and closes each message box it shows, as a user clicking it away.</summary>
    Private Shared Sub ClosingMessageBoxes(action As Action)
        ' A Windows Forms timer ticks on the UI message loop, which a modal form keeps running. So
        ' ticks still arrive while action is blocked, and every 200 ms each modal form in
        ' Application.OpenForms is closed.
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each form As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                           form.Close()
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
    End Sub

    ''' <summary>
    ''' Writes a settings database in the older layout with the given version number. The settings
    ''' text adds extra elements inside tabSettings.
    ''' </summary>
    Private Sub WriteSettingsFile(version As String, Optional settings As String = "")
        File.WriteAllText(Path.Combine(_Folder, clsJTLConnectorBase.DATABASEFILENAME),
            "<?xml version=""1.0"" standalone=""yes""?>" &
            "<dtsDataBase xmlns=""http://tempuri.org/dtsDataBase.xsd"">" &
            "<tabDataBaseVersion><Version>" & version & "</Version></tabDataBaseVersion>" &
            "<tabSettings><SQLServerName>SRV01\JTL</SQLServerName><SQLDatabaseName>eazybusiness</SQLDatabaseName>" &
            "<UserName>sa</UserName><Password>geheim</Password><ExportPath>C:\Export</ExportPath><ZipFile>true</ZipFile>" &
            "<DateFrom>2014-06-01T00:00:00+02:00</DateFrom><DateTo>2014-06-30T00:00:00+02:00</DateTo>" & settings & "</tabSettings>" &
            "</dtsDataBase>")
    End Sub

    <Fact>
    Public Sub Init_CreatesTheSettingsDatabaseAndReloadsIt()
        Using connectorBase As New clsJTLConnectorBase
            ' In an empty folder, Init creates a new settings database at the current version
            ' 18.6.1, with a connection timeout of 5.
            connectorBase.Init()
            Assert.True(connectorBase.DataBaseCreated)
            Assert.Equal("18.6.1", connectorBase.DataBaseVersion)
            Assert.Equal(5, connectorBase.Settings.SettingsRow.ConnectionTimeout)
            connectorBase.Settings.SettingsRow.SQLServerName = "127.0.0.1,14330"
            ' Save(False) writes the settings. After disposing, the lock file is empty.
            connectorBase.Save(False)
        End Using
        Assert.Equal("", LockFileEntries)

        Using connectorBase As New clsJTLConnectorBase
            ' The second instance reads the saved file rather than creating one, and sees the
            ' changed server name.
            connectorBase.Init()
            Assert.False(connectorBase.DataBaseCreated)
            Assert.Equal("127.0.0.1,14330", connectorBase.Settings.SettingsRow.SQLServerName)
        End Using
    End Sub

    <Fact>
    Public Sub Init_UpgradesASettingsFileOfVersion14_7_1()
        WriteSettingsFile("14.7.1")

        Using connectorBase As New clsJTLConnectorBase
            ' The upgrade shows message boxes, which ClosingMessageBoxes clicks away so Init can
            ' return.
            ClosingMessageBoxes(AddressOf connectorBase.Init)

            Assert.False(connectorBase.DataBaseCreated)
            Assert.Equal("18.6.1", connectorBase.DataBaseVersion)
            With connectorBase.Settings.SettingsRow
                Assert.Equal("SRV01\JTL", .SQLServerName)
                ' The upgrade fills the fields the old file lacks: no company (-1 and "-1"),
                ' timeout 5, CSV export and multi-select on.
                Assert.Equal(-1, .JTLCompanyID)
                Assert.Equal("-1", .JTLCompanyIDs)
                Assert.Equal(5, .ConnectionTimeout)
                Assert.Equal(clsJTLConnectorBase.ExportFormats.CSV, CType(.ExportFormat, clsJTLConnectorBase.ExportFormats))
                Assert.True(.AllowMultiSelect)
            End With
        End Using
        ' Before upgrading, the old file is kept in a folder named from both versions with dots
        ' turned into underscores. For example, 14.7.1 to 18.6.1 gives BackUp_14_7_1_18_6_1.
        Assert.True(File.Exists(Path.Combine(_Folder, "BackUp_14_7_1_18_6_1", clsJTLConnectorBase.DATABASEFILENAME)))
    End Sub

    <Fact>
    Public Sub Init_UpgradesASettingsFileOfVersion17_3_1WithoutCompany()
        WriteSettingsFile("17.3.1", "<JTLCompanyID></JTLCompanyID>")

        Using connectorBase As New clsJTLConnectorBase
            ClosingMessageBoxes(AddressOf connectorBase.Init)

            Assert.Equal("18.6.1", connectorBase.DataBaseVersion)
            ' An empty company ID in the old file turns into an empty ID list, not "-1".
            Assert.Equal("", connectorBase.Settings.SettingsRow.JTLCompanyIDs)
        End Using
    End Sub

    <Fact>
    Public Sub Init_ReportsAFailedUpgradeAndReleasesTheLock()
        WriteSettingsFile("13.2.1")

        Using connectorBase As New clsJTLConnectorBase
            ' Version 13.2.1 cannot be upgraded, so Init fails with message 2, filled with the
            ' target version.
            Dim ex As Exception = Assert.Throws(Of clsJTLConnectorBase.ConverterInitFailedException)(AddressOf connectorBase.Init)
            Assert.Equal(clsJTLConnectorBase.Messenger.Message(2).Text("18.6.1"), ex.Message)
        End Using
        ' The lock is released even when Init fails.
        Assert.Equal("", LockFileEntries)
    End Sub

    <Fact>
    Public Sub Validate_ReportsMissingSettingsAndReversedDates()
        Using connectorBase As New clsJTLConnectorBase
            connectorBase.Init()
            Dim settings = connectorBase.Settings.SettingsRow

            ' Any invalid setting shows as message 17; the settings' own check names the field's message.
            Assert.Equal(17, connectorBase.Validate().MessageID)
            ' The fresh settings give message 7 first. After server and database name are set, a
            ' missing export folder gives 10, and a timeout of 4 gives 980.
            Assert.Equal(7, connectorBase.Settings.Validate().MessageID)
            settings.SQLServerName = "127.0.0.1,14330"
            settings.SQLDatabaseName = "eazybusiness"
            settings.ExportPath = Path.Combine(_Folder, "fehlt")
            Assert.Equal(10, connectorBase.Settings.Validate().MessageID)
            settings.ExportPath = _Folder
            settings.ConnectionTimeout = 4
            Assert.Equal(980, connectorBase.Settings.Validate().MessageID)
            ' A timeout of 0 passes, as the later check returns -1 with it.
            settings.ConnectionTimeout = 0

            settings.DateFrom = #3/1/2025#
            settings.DateTo = #2/28/2025#
            ' Reversed dates give message 20 and name DateFrom as the field to correct.
            Dim result As clsJTLConnectorBase.ValidateResult = connectorBase.Validate()
            Assert.Equal(20, result.MessageID)
            Assert.Equal("DateFrom", result.InvalidFieldName)
            ' ExportJTLInvoices validates first and refuses with an ArgumentException.
            Assert.Throws(Of ArgumentException)(Function() connectorBase.ExportJTLInvoices())

            settings.DateTo = #3/31/2025#
            ' -1 means every setting is valid. The company selection is not part of Validate; only
            ' ExportJTLInvoices checks it.
            Assert.Equal(-1, connectorBase.Validate().MessageID)
            settings.JTLCompanyIDs = ""
            Assert.Equal("JTL-Firma wurde nicht ausgewählt!", Assert.Throws(Of ArgumentException)(Function() connectorBase.ExportJTLInvoices()).Message)
            settings.JTLCompanyIDs = "1,2"
            settings.AllowMultiSelect = False
            ' With multi-select off, a list of two companies is refused.
            Assert.StartsWith("Mehrfachselektion ist deaktiviert.", Assert.Throws(Of ArgumentException)(Function() connectorBase.ExportJTLInvoices()).Message)
        End Using
    End Sub

    <Fact>
    Public Sub ExportJTLInvoices_WritesTheZippedNreiFileThatDecryptInvoiceNREIFileCounts()
        ' This test starts its own SQL server with the fixture's credentials; the class fixture
        ' belongs to the other test class.
        Using server = SqlServerStandIn.TdsServer.Start(0, JTLStandInFixture.User, JTLStandInFixture.Password)
            Using connectorBase As New clsJTLConnectorBase
                connectorBase.Init()
                With connectorBase.Settings.SettingsRow
                    .SQLServerName = server.DataSource
                    .SQLDatabaseName = "eazybusiness"
                    .UserName = JTLStandInFixture.User
                    .Password = JTLStandInFixture.Password
                    .ExportPath = _Folder
                    .JTLCompanyIDs = "1,2"
                    .DateFrom = #2/1/2025#
                    .DateTo = #3/15/2025#
                End With

                Dim result As clsJTLConnectorBase.ExportJTLInvoicesResult = connectorBase.ExportJTLInvoices()

                ' The name joins the company IDs with underscores and both dates as dd_MM_yyyy
                ' behind a fixed prefix.
                Const Name As String = "JTL_AR_1_2_01_02_2025_15_03_2025"
                ' The backslash joins folder and name as Windows paths do.
                Assert.Equal(_Folder & "\" & Name & ".zip", result.FileName)
                Assert.Equal(result.FileName, connectorBase.Settings.SettingsRow.LastExportFileName)
                ' The companies are the same as in the other class's export, but DateTo falls in
                ' mid-March. So 9 of those 11 documents remain, and RE-2025-0011 and RE-2025-0012
                ' fall outside.
                Assert.Equal(9, result.InvoicesCount)
                ' Only the zip remains, because the .nrei file is removed once it is zipped.
                Assert.False(File.Exists(Path.Combine(_Folder, Name & ".nrei")))

                Dim nreiFile As String = Path.Combine(_Folder, Name & ".nrei")
                Using zip As New ZipFile(Path.Combine(_Folder, Name & ".zip"))
                    ' The zip holds exactly one entry: the .nrei file under the same base name.
                    Assert.Equal(Name & ".nrei", Assert.Single(zip.Cast(Of ZipEntry)).Name)
                    Using entry As Stream = zip.GetInputStream(0), target As FileStream = File.Create(nreiFile)
                        entry.CopyTo(target)
                    End Using
                End Using

                ' DecryptInvoiceNREIFile returns the number of invoices and leaves the decrypted
                ' JSON at the same path, which is parsed next.
                Assert.Equal(9, connectorBase.DecryptInvoiceNREIFile(nreiFile))
                Dim invoiceNumbers = JObject.Parse(File.ReadAllText(nreiFile))("Data").Select(Function(invoice) CStr(invoice("Hdr")("INo"))).OrderBy(Function(no) no)
                Assert.Equal({"AMZ-DE-2025-000117", "GU-2025-0001", "GU-2025-0002", "RE-2025-0005", "RE-2025-0006",
                              "RE-2025-0007", "RE-2025-0008", "RE-2025-0009", "RE-2025-0010"}, invoiceNumbers)
            End Using
        End Using
    End Sub

End Class
