' Holds the connector's local settings store and drives invoice export from a JTL SQL Server
' database. The constructor loads the shared message catalogue, and Init then opens the XML
' settings database through xmlDBManager, which calls back into CreateDatabase or UpdateDataBase.
' ExportJTLInvoices reads the single settings row and passes connection and filter values to the
' Connector library. It writes an encrypted NREI file, optionally zips it, and records the final
' path back in the settings row. MandateList, Validate and GetSQLServers supply lists and checks,
' while Save and Dispose persist and release the XML store.
Option Strict On

Imports System.IO
Imports System.Data.Sql
Imports ICSharpCode.SharpZipLib.Checksum
Imports ICSharpCode.SharpZipLib.Zip
Imports ixnoviaUniversal
Imports System.Text
Imports Ixnovia
Imports Ixnovia.Company.JTL.Connector
Imports Ixnovia.Company.JTL.Connector.dtsJTL

''' <summary>
''' Init must run before DataBase, DataPath, DataBaseCreated or Save are used, because _XMLDBManager
''' and _DataBase stay Nothing until then.
''' </summary>
Friend Class clsJTLConnectorBase
    Implements IDisposable

    ''' <summary>
    ''' Registry key handed to xmlDBManager together with the file names below.
    ''' </summary>
    Friend Const RegistryPath As String = "Software\ixnovia\JTLConnector\Settings"

    ''' <summary>
    ''' Version written by CreateDatabase and demanded from xmlDBManager; an older stored database
    ''' triggers UpdateDataBase.
    ''' </summary>
    Private Const REQUIREDDATABASEVERSION As String = "18.6.1"
    Friend Const DATABASEFILENAME As String = "JTLConnectorDB.xml"
    Friend Const LOCKFILENAME As String = "JTLConnector.xml"

    Private Const MESSAGESFILENAME As String = "JTLConnectorMsgs.xml"

    Private _DataBase As dtsDataBase = Nothing
    Private _XMLDBManager As ixnoviaUniversal.xmlDBManager = Nothing

    ' Hard coded.
    Private _ImperatorPassword As String = "<IMPERATOR_PASSWORD>"

    Private _Settings As clsSettings = Nothing
    ''' <summary>
    ''' Becomes True only after Load succeeds; Save checks it so a half-opened store is never
    ''' written.
    ''' </summary>
    Private _IsInitialized As Boolean = False

    ''' <summary>
    ''' Copied onto each Connector created by ExportJTLInvoices.
    ''' </summary>
    Friend ExportOnlyRawData As Boolean
    ''' <summary>
    ''' Filled from Connector.SQLProtocol after every export attempt, including failed ones.
    ''' </summary>
    Friend SQLTransactProtocol As String


    ''' <summary>
    ''' Fails with an ApplicationException if the message file beside the executable is missing or
    ''' cannot be loaded, so no instance exists without messages.
    ''' </summary>
    Friend Sub New()
        ' _Messenger is Shared, so each new instance replaces the catalogue used by every
        ' instance.
        _Messenger = New ixnoviaUniversal.Messenger
        Dim MessageFileName As String = My.Application.Info.DirectoryPath & "\" & MESSAGESFILENAME
        If Not File.Exists(MessageFileName) Then
            Throw New ApplicationException("Meldungsdatei" & vbCrLf & MessageFileName & vbCrLf & " nicht gefunden.")
        End If
        Try
            _Messenger.LoadMessageFile(MessageFileName)
        Catch AnyEx As Exception
            Throw New ApplicationException("Unerwarteter Ausnahmefehler beim Laden der Meldungsdatenbank." & vbCrLf & "Details:" & vbCrLf & AnyEx.Message)
        End Try

        Imperatormodus = False
        ExportOnlyRawData = False
        SQLTransactProtocol = ""

        EncryptExportFile = True
        ExportOnlyExternalDocuments = False

    End Sub


#Region "Datenbankeigenschaften"

    ''' <summary>
    ''' The data set and manager are created here rather than in the constructor, so a caller can
    ''' construct the object and show messages before touching the XML file.
    ''' </summary>
    Friend Sub Init()
        Try

            _DataBase = New dtsDataBase

            ' CreateDatabase seeds a fresh data set, and UpdateDataBase migrates an older file;
            ' both are passed to the manager as delegates.
            _XMLDBManager = New ixnoviaUniversal.xmlDBManager(RegistryPath, _DataBase,
                DATABASEFILENAME, REQUIREDDATABASEVERSION, LOCKFILENAME,
                AddressOf Me.CreateDatabase, AddressOf Me.UpdateDataBase)

            ' With LoadWhenLocked False, a lock held elsewhere is reported as
            ' DataBaseCanNotLockException rather than being opened anyway.
            _XMLDBManager.LoadWhenLocked = False
            _XMLDBManager.EnableProgressForms = True
            _XMLDBManager.Load()

        Catch AnyEx As Exception

            ' Each known manager exception is translated into a converter exception carrying a
            ' catalogue message (indexes 0 to 3). A user abort gets an empty message, and anything
            ' unrecognised falls through to message 4 with the original text and stack trace.
            Dim CancelImport As Boolean = False

            If TypeOf AnyEx Is ixnoviaUniversal.xmlDBManager.DataBaseCanNotLockException Then
                CancelImport = True
                Throw New Ixnovia.Application.JTLConnector.clsJTLConnectorBase.ConverterInitFailedException(Messenger.Message(0).Text(AnyEx.Message & vbCrLf & AnyEx.StackTrace))

            ElseIf TypeOf AnyEx Is ixnoviaUniversal.xmlDBManager.DataBaseCanNotUnlockException Then
                CancelImport = True
                Throw New Ixnovia.Application.JTLConnector.clsJTLConnectorBase.ConverterInitFailedException(Messenger.Message(1).Text())

            ElseIf TypeOf AnyEx Is ixnoviaUniversal.xmlDBManager.UserAbortedException Then
                CancelImport = True
                Throw New Ixnovia.Application.JTLConnector.clsJTLConnectorBase.ConverterInitUserAbortedException("")

            ElseIf TypeOf AnyEx Is ixnoviaUniversal.xmlDBManager.DataBaseUpdateException Then
                CancelImport = True
                Throw New Ixnovia.Application.JTLConnector.clsJTLConnectorBase.ConverterInitFailedException(Messenger.Message(2).Text(REQUIREDDATABASEVERSION))

            ElseIf TypeOf AnyEx Is ixnoviaUniversal.xmlDBManager.DataBaseCreateException Then
                CancelImport = True
                Throw New Ixnovia.Application.JTLConnector.clsJTLConnectorBase.ConverterInitFailedException(Messenger.Message(3).Text())
            End If

            If Not CancelImport Then
                Throw New Ixnovia.Application.JTLConnector.clsJTLConnectorBase.ConverterInitFailedException(Messenger.Message(4).Text(AnyEx.Message & vbCrLf & AnyEx.StackTrace))
            End If
        End Try

        _IsInitialized = True
    End Sub

    ''' <summary>
    ''' Created lazily on first access with a back-reference to this object; after Dispose it is no
    ''' longer created and may return Nothing.
    ''' </summary>
    Friend ReadOnly Property Settings As clsSettings
        Get
            If _Settings Is Nothing AndAlso Not _DisposedValue Then
                _Settings = New clsSettings(Me)
            End If
            Return _Settings
        End Get
    End Property

    Friend Property EncryptExportFile As Boolean

    Friend Property ExportOnlyExternalDocuments As Boolean

    Friend ReadOnly Property DataBase As dtsDataBase
        Get
            Return _DataBase
        End Get
    End Property

    Friend ReadOnly Property DataBaseCreated As Boolean
        Get
            Return _XMLDBManager.DataBaseCreated
        End Get
    End Property

    Friend ReadOnly Property ImperatorPassword As String
        Get
            Return _ImperatorPassword
        End Get
    End Property

    Friend Property Imperatormodus As Boolean

    Private Shared _Messenger As ixnoviaUniversal.Messenger = Nothing
    Friend Shared ReadOnly Property Messenger As ixnoviaUniversal.Messenger
        Get
            Return _Messenger
        End Get
    End Property

    Friend ReadOnly Property DataPath As String
        Get
            Return _XMLDBManager.DataPath
        End Get
    End Property

#End Region


#Region "Operationen"

    ''' <summary>
    ''' Returned by ExportJTLInvoices so the caller can report what was written without rereading
    ''' the settings row.
    ''' </summary>
    Friend Structure ExportJTLInvoicesResult
        Public FileName As String
        Public InvoicesCount As Integer
        Public DateFrom As Date
        Public DateTo As Date
        Public ExportFormat As ExportFormats
    End Structure

    ''' <summary>
    ''' Only NREI is accepted by ExportJTLInvoices; CSV reaches the Case Else branch and is
    ''' rejected.
    ''' </summary>
    Friend Enum ExportFormats
        CSV = 0
        NREI = 1
    End Enum

    ''' <summary>
    ''' Depends on the settings row at index 0 that CreateDatabase inserts. It validates dates and
    ''' company selection before any connection is opened, so input errors surface as
    ''' ArgumentException without network traffic.
    ''' </summary>
    Friend Function ExportJTLInvoices() As ExportJTLInvoicesResult
        Dim Result As New ExportJTLInvoicesResult
        Dim InvoicesCount As Integer = 0

        Dim CurrentSettings As dtsDataBase.tabSettingsRow = CType(DataBase.tabSettings.Rows(0), dtsDataBase.tabSettingsRow)
        ' Clears the previous result first, so a failed export leaves LastExportFileName empty
        ' rather than pointing at an older file.
        CurrentSettings.LastExportFileName = ""
        DataBase.tabSettings.AcceptChanges()

        Dim DateFrom As Date = CurrentSettings.DateFrom.Date
        Dim DateTo As Date = CurrentSettings.DateTo.Date
        Dim ExportFormat As ExportFormats = CType(CurrentSettings.ExportFormat, ExportFormats)

        ' Comparing a Date to Nothing tests for Date.MinValue, the value CreateDatabase stores for
        ' unset dates.
        If DateFrom = Nothing Then Throw New ArgumentException("'Datum von' ist leer oder ungültig.")
        If DateTo = Nothing Then Throw New ArgumentException("'Datum bis' ist leer oder ungültig.")
        If DateFrom > DateTo Then Throw New ArgumentException("'Datum von' darf zeitlich nicht hinter 'Datum bis' liegen.")

        ' JTLCompanyIDs is a comma list; empty entries are dropped, so "3,,7" yields companies 3
        ' and 7. This access also creates _Settings, which the Using block below reads directly.
        Dim SelectedCompaniesIDs As String() = (Settings.SettingsRow.JTLCompanyIDs).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
        Dim SelectedCompanies As List(Of Integer) = SelectedCompaniesIDs.Select(Function(id) CInt(id)).ToList
        If Not SelectedCompanies.Any Then Throw New ArgumentException("JTL-Firma wurde nicht ausgewählt!")


        ' With multi-select off, "3,7" fails here, while a single id such as "3" passes.
        If Not Settings.SettingsRow.AllowMultiSelect AndAlso SelectedCompanies.Count > 1 Then
            Throw New ArgumentException("Mehrfachselektion ist deaktiviert. Es darf nur eine Firma ausgewählt werden!")
        End If

        Using Connector As New Company.JTL.Connector.Connector(_Settings.SettingsRow.SQLServerName,
                                                                _Settings.SettingsRow.SQLDatabaseName,
                                                                _Settings.SettingsRow.UserName,
                                                                _Settings.SettingsRow.Password,
                                                                _Settings.SettingsRow.ConnectionTimeout)

            Connector.ExportOnlyRawData = Me.ExportOnlyRawData
            Connector.EncryptExportFile = EncryptExportFile
            Connector.ExportOnlyExternalDocuments = ExportOnlyExternalDocuments
            Connector.Imperatormodus = Imperatormodus
            Connector.CallingAppName = "ixnovia JTLConnector"
            Connector.CallingAppVersion = My.Application.Info.Version.ToString

            Dim ExportFileName As String
            ' For companies 3 and 7, the name becomes JTL_AR_3_7_ followed by both dates in
            ' dd_MM_yyyy form, joined by underscores. The extension is added per format below.
            ExportFileName = "JTL_AR_" & String.Join("_", SelectedCompanies) & "_" & Format(DateFrom, "dd_MM_yyyy") & "_" & Format(DateTo, "dd_MM_yyyy")
            ExportFileName = CType(DataBase.tabSettings.Rows(0), dtsDataBase.tabSettingsRow).ExportPath & "\" & ExportFileName

            If ExportOnlyExternalDocuments Then
                ExportFileName = ExportFileName & "_NurExterneBelege"
            End If

            Try
                Select Case ExportFormat
                    Case ExportFormats.NREI
                        ExportFileName = ExportFileName & ".nrei"
                        InvoicesCount = Connector.GetInvoicesAsNreiFile(SelectedCompanies, DateFrom, DateTo, ExportFileName)
                    Case Else
                        Throw New ArgumentException("Das gewählte Exportformat wird nicht unterstützt.")
                End Select
            Finally
                SQLTransactProtocol = Connector.SQLProtocol
            End Try

            ' Zipping happens only if the export actually produced a file; after zipping,
            ' ExportFileName points at the .zip and the raw file is gone.
            If File.Exists(ExportFileName) AndAlso _Settings.SettingsRow.ZipFile Then
                ExportFileName = ZipFile(ExportFileName)
            End If

            CType(DataBase.tabSettings.Rows(0), dtsDataBase.tabSettingsRow).LastExportFileName = ExportFileName
            DataBase.tabSettings.AcceptChanges()

            Result.FileName = ExportFileName
            Result.InvoicesCount = InvoicesCount
            Result.DateFrom = DateFrom
            Result.DateTo = DateTo
            Result.ExportFormat = ExportFormat
        End Using
        Return Result

    End Function


    ''' <summary>
    ''' Packs the source file into a same-named .zip in the same folder, deletes the source, and
    ''' returns the zip path. On any error the partial zip is removed and the exception is rethrown.
    ''' </summary>
    Private Function ZipFile(SourceFileName As String) As String
        Dim ZipFileName As String = ""
        Dim FileList As New List(Of String)

        FileList.Add(SourceFileName)

        Dim SplitFileNameResult As Files.SplitFileNameResult = Files.SplitFileName(SourceFileName)
        ZipFileName = SplitFileNameResult.Path & "\" & SplitFileNameResult.FileName & ".zip"

        Dim Writer As StreamWriter = Nothing
        Dim ZipStream As ZipOutputStream = Nothing

        ' An older zip of the same name is removed first so File.Create starts from an empty
        ' archive.
        If File.Exists(ZipFileName) Then
            File.Delete(ZipFileName)
        End If

        Try
            ZipStream = New ZipOutputStream(File.Create(ZipFileName))

            ' Level 9 is the strongest compression SharpZipLib offers, trading speed for size.
            ZipStream.SetLevel(9)
            Dim Crc As New Crc32()

            For Each CurrentFile As String In FileList
                Dim Entry As New ZipEntry(Path.GetFileName(CurrentFile))

                Entry.DateTime = Now
                Using FS As FileStream = File.OpenRead(CurrentFile)
                    ' The whole file is read into memory. A zero-length file gives an empty array
                    ' (upper bound -1), and a file over Int32.MaxValue bytes makes Convert.ToInt32
                    ' throw.
                    Dim Buffer As Byte() = New Byte(Convert.ToInt32(FS.Length - 1)) {}
                    FS.Read(Buffer, 0, Buffer.Length)
                    Entry.Size = FS.Length
                    ' Size and CRC are set on the entry before PutNextEntry, so the header carries
                    ' them up front.
                    Crc.Reset()
                    Crc.Update(Buffer)
                    Entry.Crc = Crc.Value
                    ZipStream.PutNextEntry(Entry)
                    ZipStream.Write(Buffer, 0, Buffer.Length)
                End Using
                ' The source is deleted as soon as its bytes are in the archive, so the caller
                ' sees only the zip afterwards.
                File.Delete(CurrentFile)
            Next

            ZipStream.Flush()
            ZipStream.Finish()
            ZipStream.Close()

        Catch AnyEx As Exception
            If ZipStream IsNot Nothing Then
                ZipStream.Close()
                ZipStream.Dispose()
            End If

            If Writer IsNot Nothing Then
                Writer.Close()
                Writer.Dispose()
            End If

            ' Removes the incomplete archive so a broken zip is never left behind under the
            ' expected name.
            If File.Exists(ZipFileName) Then
                File.Delete(ZipFileName)
            End If

            Throw AnyEx
        End Try

        FileList.Clear()

        Return ZipFileName

    End Function


#End Region

#Region "Datensäätze holen"

    ''' <summary>
    ''' Builds display rows for company selection. It returns Nothing when the lookup fails or finds
    ''' no companies, and throws JTLDataBaseConnectionInvalidException when the connection itself
    ''' cannot be set up.
    ''' </summary>
    Friend Function MandateList() As List(Of dtsDataBase.tabJTLCompaniesRow)
        Dim Result As List(Of dtsDataBase.tabJTLCompaniesRow) = Nothing

        Try
            ' Uses a fixed timeout value of 5 instead of the stored ConnectionTimeout, so the list
            ' responds quickly in the UI.
            Using Connector As New Company.JTL.Connector.Connector(
                    Settings.SettingsRow.SQLServerName,
                    Settings.SettingsRow.SQLDatabaseName,
                    Settings.SettingsRow.UserName,
                    Settings.SettingsRow.Password,
                    5)

                Dim JTLDataTable As dtsJTL.tabJTLCompaniesDataTable = Nothing
                ' Errors from the query are swallowed here, so an unreachable server yields a
                ' Nothing result rather than an exception.
                Try
                    JTLDataTable = Connector.GetJTLCompaniesAsDataTable
                Catch ex As Exception
                End Try

                If JTLDataTable IsNot Nothing AndAlso JTLDataTable.Rows.Count > 0 Then
                    Dim JTLDataTableOld As New dtsDataBase.tabJTLCompaniesDataTable

                    For Each CurrentJTLCompane As dtsJTL.tabJTLCompaniesRow In JTLDataTable.Rows
                        Dim CurrentMandateRow As dtsDataBase.tabJTLCompaniesRow = JTLDataTableOld.NewtabJTLCompaniesRow

                        ' For company 12 named "Shop" in "Town", CompanyName becomes "Shop, Town
                        ' (Firmen-Nr. 12)"; the city part is skipped when the city is blank.
                        With CurrentMandateRow
                            .CompanyID = CurrentJTLCompane.JTLCompanyID
                            .CompanyName = CurrentJTLCompane.JTLCompanyName
                            If CurrentJTLCompane.JTLCompanyCity.Trim.Length > 0 Then
                                .CompanyName &= ", " & CurrentJTLCompane.JTLCompanyCity
                            End If
                            .CompanyName &= " (Firmen-Nr. " & CurrentMandateRow.CompanyID.ToString & ")"
                        End With

                        JTLDataTableOld.AddtabJTLCompaniesRow(CurrentMandateRow)
                        ' Marks each row unchanged so the detached table carries no pending
                        ' additions.
                        CurrentMandateRow.AcceptChanges()
                    Next
                    ' Sorting by the composed text orders by name first and then by city.
                    Result = JTLDataTableOld.OrderBy(Function(CurrentMandate) CurrentMandate.CompanyName).ToList
                End If
            End Using
        Catch ex As Exception
            Throw New Ixnovia.Application.JTLConnector.clsJTLConnectorBase.JTLDataBaseConnectionInvalidException
        End Try
        Return Result

    End Function

#End Region

    ''' <summary>
    ''' Called through the manager for a new store. It writes the required version and one settings
    ''' row of defaults; ExportJTLInvoices and Validate read row 0 and rely on that row existing.
    ''' </summary>
    Friend Overloads Sub CreateDatabase(DataSetToFill As DataSet)
        Dim DataSet As dtsDataBase = CType(DataSetToFill, dtsDataBase)

        Dim tabDataBaseVersion As dtsDataBase.tabDataBaseVersionDataTable = DataSet.tabDataBaseVersion
        tabDataBaseVersion.Clear()
        tabDataBaseVersion.AddtabDataBaseVersionRow(REQUIREDDATABASEVERSION)
        tabDataBaseVersion.AcceptChanges()

        Dim dt As dtsDataBase.tabSettingsDataTable = DataSet.tabSettings
        Dim r As dtsDataBase.tabSettingsRow = dt.NewtabSettingsRow


        r.SQLServerName = ""
        r.SQLDatabaseName = ""
        r.UserName = ""
        r.Password = ""
        r.ExportPath = ""
        r.ZipFile = True

        ' Nothing stores Date.MinValue, which ExportJTLInvoices rejects as an empty date until the
        ' user sets one.
        r.DateFrom = Nothing
        r.DateTo = Nothing
        ' -1 marks "no company chosen"; the field check for JTLCompanyID reports message 28 for
        ' it.
        r.JTLCompanyID = -1
        r.ConnectionTimeout = 5
        r.ExportFormat = ExportFormats.NREI
        DataSet.tabSettings.Rows.Add(r)

        DataSet.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Delegates the version migration to clsJTLUpdater and returns its success flag to the
    ''' manager. The updater is disposed and a collection forced before returning.
    ''' </summary>
    Private Function UpdateDataBase(DatasetFileName As String, CurrentDataBaseVersion As String, RequiredDataBaseVersion As String) As Boolean
        Dim Updater As New clsJTLUpdater(Me)
        Dim UpdateSuccessful As Boolean = Updater.Update(DatasetFileName, CurrentDataBaseVersion, RequiredDataBaseVersion)
        If Updater IsNot Nothing Then
            Updater.Dispose()
            Updater = Nothing
            GC.Collect()
        End If

        Return UpdateSuccessful
    End Function

    ''' <summary>
    ''' MessageID -1 means valid; any other value indexes the message catalogue, and
    ''' InvalidFieldName names the field to highlight.
    ''' </summary>
    Friend Structure ValidateResult
        Public MessageID As Integer
        Public MsgParams As String()
        Public LogicObject As Object
        Public InvalidFieldName As String
    End Structure

    ''' <summary>
    ''' Runs the settings-level checks first and maps any failure from them to message 17. The date
    ''' order check runs only when those pass.
    ''' </summary>
    Friend Function Validate() As ValidateResult
        Dim Result As New ValidateResult

        Result.MessageID = -1
        Result.MsgParams = {}
        Result.InvalidFieldName = ""
        Result.LogicObject = Me

        ' This assignment replaces the defaults set above with whatever Settings.Validate returns.
        Result = Settings.Validate()

        If Result.MessageID <> -1 Then
            Result.MessageID = 17
        End If

        If Result.MessageID = -1 Then

            Dim FromDate As Date = CDate(DataBase.tabSettings.Rows(0)("DateFrom"))
            Dim ToDate As Date = CDate(DataBase.tabSettings.Rows(0)("DateTo"))

            ' Equal dates pass; only a start after the end gives message 20 on DateFrom.
            If FromDate > ToDate Then
                Result.MessageID = 20
                Result.InvalidFieldName = "DateFrom"
            End If

        End If

        Return Result
    End Function

    ''' <summary>
    ''' Per-field check on the text value typed into the UI. Unlisted field names throw
    ''' ApplicationException, so a new settings column must be added here.
    ''' </summary>
    Private Function Validate(FieldName As String, Value As String) As ValidateResult
        Dim Result As ValidateResult

        Result.MessageID = -1
        Result.MsgParams = {}
        Result.InvalidFieldName = FieldName
        Result.LogicObject = Me

        Select Case FieldName
            Case "SettingsID"
                ' no validation

            Case "ZipFile"
                ' no validation

            Case "SQLServerName"
                ' no validation

            Case "SQLDataBaseName"
                ' no validation

            Case "UserName"
                ' no validation

            Case "Password"
                ' no validation

            Case "ExportPath"
                ' no validation

            Case "LastExportFileName"
                ' no validation

            Case "DateFrom"
                ' Starts as failure (18) and clears only for non-blank text that parses to a date
                ' other than Date.MinValue.
                Result.MessageID = 18
                If Value.Trim.Length > 0 Then
                    Dim dtValue As Date
                    If Date.TryParse(Value, dtValue) Then
                        If dtValue <> Nothing Then
                            Result.MessageID = -1
                        End If
                    End If
                End If

            Case "DateTo"
                Result.MessageID = 19
                If Value.Trim.Length > 0 Then
                    Dim dtValue As Date
                    If Date.TryParse(Value, dtValue) Then
                        If dtValue <> Nothing Then
                            ' A DateTo of today or later keeps message 19; only dates strictly
                            ' before today pass.
                            If dtValue.Date < Now.Date Then
                                Result.MessageID = -1
                            End If
                        End If
                    End If
                End If

            Case "JTLCompanyID"
                ' Outcomes: non-integer text gives 27, -1 gives 28, a lookup that throws gives 29,
                ' no matching company gives 30, and a match gives -1.
                Result.MessageID = -27
                Dim CompanyID As Integer = -1
                Dim CompanyIDValid As Boolean = False
                If Value.Trim.Length > 0 Then
                    If Integer.TryParse(Value, CompanyID) Then
                        CompanyIDValid = True
                    End If
                End If

                If Not CompanyIDValid Then
                    Result.MessageID = 27
                End If

                If CompanyIDValid Then
                    If CompanyID = -1 Then
                        Result.MessageID = 28
                        CompanyIDValid = False
                    End If
                End If

                If CompanyIDValid Then
                    ' Preset to 29 so that an exception in the connection or query, swallowed
                    ' below, still reports a failure.
                    Result.MessageID = 29
                    CompanyIDValid = False
                    Try
                        Using Connector As New Connector(
                               Settings.SettingsRow.SQLServerName,
                               Settings.SettingsRow.SQLDatabaseName,
                               Settings.SettingsRow.UserName,
                               Settings.SettingsRow.Password,
                               5)
                            Dim JTLCompaniesList As List(Of dtsJTL.tabJTLCompaniesRow) = Connector.GetJTLCompaniesAsDataTable.Where(Function(CurrentJTLCompany) CurrentJTLCompany.JTLCompanyID = CompanyID).ToList
                            Result.MessageID = -1
                            CompanyIDValid = True

                            If JTLCompaniesList Is Nothing OrElse JTLCompaniesList.Count = 0 Then
                                Result.MessageID = 30
                                CompanyIDValid = False
                            End If

                        End Using
                    Catch ex As Exception
                    End Try

                End If

            Case Else
                Throw New ApplicationException("Unbekanntes Feld in Validate: '" & FieldName & "'")
        End Select

        Return Result

    End Function

    ''' <summary>
    ''' Replaces an encrypted NREI file in place with its decrypted text and returns the number of
    ''' invoices found. The text is read and written as Windows-1252.
    ''' </summary>
    Public Function DecryptInvoiceNREIFile(SourceFile As String) As Integer
        Dim InvoicesCount As Integer = 0
        Dim TempFileName As String = ""
        Dim FileEncoding As Encoding = Encoding.GetEncoding(1252)

        Dim SplitFileNameResult As Files.SplitFileNameResult = Files.SplitFileName(SourceFile)
        TempFileName = SplitFileNameResult.FileNameBody & "_Temp." & SplitFileNameResult.Extension

        Try
            Using Reader As New StreamReader(SourceFile, FileEncoding)
                Using Writer As New StreamWriter(TempFileName, False, FileEncoding)
                    Dim Content As String = Reader.ReadToEnd
                    ' DecryptString is called on the Connector type itself, so no database
                    ' connection is opened.
                    Content = Connector.DecryptString(Content)
                    Writer.WriteLine(Content)
                    ' Each occurrence of "Hdr": is 6 characters, so the length lost by removing
                    ' them, divided by 6, is the occurrence count. For example, two headers
                    ' shorten the text by 12, and 12 \ 6 = 2.
                    InvoicesCount = (Content.Count() - Content.Replace("""Hdr"":", "").Count()) \ 6
                End Using
            End Using

            ' The original is overwritten only after both streams are closed and decryption
            ' succeeded; a failure leaves it untouched and removes the temp file.
            File.Copy(TempFileName, SourceFile, True)
            File.Delete(TempFileName)

        Catch AnyEx As Exception
            If File.Exists(TempFileName) Then
                File.Delete(TempFileName)
            End If
            Throw
        End Try

        Return InvoicesCount
    End Function

#Region "GUI"

    ''' <summary>
    ''' ConverterInitFailedException and ConverterInitUserAbortedException are raised by Init; the
    ''' latter lets callers tell a deliberate cancel apart from a failure.
    ''' </summary>
    Friend Class ConverterInitFailedException
        Inherits System.ApplicationException

        Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub

    End Class

    Friend Class ConverterInitUserAbortedException
        Inherits System.ApplicationException

        Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub

    End Class

    Friend Class NoDataToExportException
        Inherits ApplicationException

        Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
    End Class

    ''' <summary>
    ''' Raised by MandateList without a message when the server connection cannot be established.
    ''' </summary>
    Friend Class JTLDataBaseConnectionInvalidException
        Inherits ApplicationException

        Sub New()
        End Sub


    End Class

#End Region


#Region "SQL-Server"

    ''' <summary>
    ''' Wraps any failure of the server enumeration, keeping the original message.
    ''' </summary>
    Friend Class NoSQLServersFoundException
        Inherits ApplicationException

        Public Sub New(Message As String)
            MyBase.New(Message)
        End Sub
    End Class

    ''' <summary>
    ''' SqlDataSourceEnumerator searches the local network for SQL Server instances and returns one
    ''' row per instance found.
    ''' </summary>
    Friend Overloads Function GetSQLServers() As DataTable
        Dim Result As DataTable = Nothing

        Try
            Result = SqlDataSourceEnumerator.Instance.GetDataSources
        Catch ex As Exception
            Throw New NoSQLServersFoundException(ex.Message)
        End Try

        Return Result

    End Function

#End Region


    ''' <summary>
    ''' Writes silently nothing when Init never succeeded, the manager is missing, or the store was
    ''' opened read-only. Emergency is passed through to the manager unchanged.
    ''' </summary>
    Friend Overloads Sub Save(Emergency As Boolean)

        Dim CouldSave As Boolean = True
        If _XMLDBManager Is Nothing Then
            CouldSave = False
        End If

        If CouldSave AndAlso _XMLDBManager.IsReadonly Then CouldSave = False
        If CouldSave AndAlso Not _IsInitialized Then CouldSave = False

        If CouldSave Then
            ' Pending edits are committed first, so the RejectChanges that follows leaves the rows
            ' as they are.
            DataBase.AcceptChanges()
            DataBase.RejectChanges()
            _XMLDBManager.Save(Emergency)
        End If

    End Sub


#Region "Script-Status abfragen"

    ''' <summary>
    ''' Reads the first version row, which CreateDatabase or the updater writes; it fails if the
    ''' table is empty.
    ''' </summary>
    Public ReadOnly Property DataBaseVersion As String
        Get
            Return _DataBase.tabDataBaseVersion.Rows(0)("Version").ToString.Trim
        End Get
    End Property

    Public ReadOnly Property LicenceInfo As String
        Get
            Dim ResultText As String = ""
            Return ResultText
        End Get
    End Property


    Public ReadOnly Property ProductName As String
        Get
            Return "JTLConnector"
        End Get
    End Property

    Public ReadOnly Property ProgramVersion As String
        Get
            Return My.Application.Info.Version.ToString
        End Get
    End Property

    Public ReadOnly Property ReleaseInfo As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Fixed value returned as is, not read from any licence data.
    ''' </summary>
    Public ReadOnly Property SerialNo As String
        Get
            Return "020051"
        End Get
    End Property

#End Region


#Region "IDisposable Support"
    ''' <summary>
    ''' Also checked by the Settings property so no new settings object is created after disposal.
    ''' </summary>
    Private _DisposedValue As Boolean ' Redundante Aufrufe ermitteln

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The manager is closed before it is disposed; a second call skips this block because
        ' _DisposedValue is already True.
        If Not _DisposedValue Then
            If disposing Then
                If _XMLDBManager IsNot Nothing Then
                    _XMLDBManager.Close()
                    _XMLDBManager.Dispose()
                End If

            End If
        End If
        _DisposedValue = True
    End Sub

    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Code zum Bereinigen fügen Sie oben in die Dispose-Methode ein.
        Dispose(True)
        ' No finalizer is declared in this class, so suppressing finalization is only part of the
        ' standard pattern.
        GC.SuppressFinalize(Me)
    End Sub
#End Region


End Class
