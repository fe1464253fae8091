' Upgrades a connector data set stored as an XML file from an older schema version to the required
' one, guarded by a plain-text lock file in the data folder. Update first reads the lock file,
' drops the current machine and user's own entries, and asks the user what to do if others remain.
' It then writes its own lock entry, backs up the data folder, and runs the version steps in a
' fixed chain on the loaded DataSet. It saves the file and empties the lock again. Any exception
' inside the update releases the lock before it is rethrown.
Imports ixnoviaUniversal
Imports Ixnovia.Application.JTLConnector.clsJTLConnectorBase

Friend Class clsJTLUpdater
	Implements IDisposable

	''' <summary>
	''' Locked is True only when lock entries from another computer or Windows user remain;
	''' LockFileInfos is Nothing when not locked.
	''' </summary>
	Friend Structure GetApplicationLockStatusResult

		Public Locked As Boolean

		Public LockFileInfos As List(Of clsLockFileInfo)

	End Structure
	''' <summary>
	''' One parsed line of the lock file: the locked file's name and extension in upper case, plus
	''' the computer and Windows user that wrote it.
	''' </summary>
	Friend Class clsLockFileInfo

		Private _LockedFileName As String = ""

		Private _ComputerName As String = ""

		Private _WindowsUserName As String = ""

		Friend ReadOnly Property LockedFileName As String
			Get
				Return Me._LockedFileName
			End Get
		End Property

		Friend ReadOnly Property ComputerName As String
			Get
				Return Me._ComputerName
			End Get
		End Property

		Friend ReadOnly Property WindowsUserName As String
			Get
				Return Me._WindowsUserName
			End Get
		End Property

		Friend Sub New(ByVal LockedFileName As String, ByVal ComputerName As String, ByVal WindowsUserName As String)
			Me._LockedFileName = LockedFileName
			Me._ComputerName = ComputerName
			Me._WindowsUserName = WindowsUserName
		End Sub
	End Class

	Private _JTLConnectorBase As clsJTLConnectorBase = Nothing
	''' <summary>
	''' Both versions are kept only so BackupData can name its backup folder.
	''' </summary>
	Private _FromVersion As String = ""
	Private _RequiredVersion As String = ""
	Private _DisposedValue As Boolean = False        ' To detect redundant calls

	Friend Sub New(ByVal JTLConnectorBase As clsJTLConnectorBase)
		MyBase.New()
		Me._JTLConnectorBase = JTLConnectorBase
	End Sub

	''' <summary>
	''' Returns True only when at least one version step ran; a data set already at the required
	''' version is still rewritten and unlocked, but returns False.
	''' </summary>
	Friend Function Update(ByVal DataSetFileName As String, ByVal CurrentDataBaseVersion As String, ByVal RequiredDataBaseVersion As String) As Boolean
		Dim Result As Boolean = False
		Dim DoUpdate As Boolean = True
		Dim DataSetToFill As DataSet = Nothing
		Dim InitialDataBaseVersion As String = ""

		Me._FromVersion = CurrentDataBaseVersion
		Me._RequiredVersion = RequiredDataBaseVersion

		Dim ApplicationLockStatusResult As GetApplicationLockStatusResult = Me.GetApplicationLockStatus
		If ApplicationLockStatusResult.Locked Then
			Dim UserNames As String = ""
			' The names are joined with CrLf so message 24 can list every other user holding the
			' lock.
			For Each objLockFileInfo As clsLockFileInfo In ApplicationLockStatusResult.LockFileInfos
				If UserNames.Length > 0 Then UserNames &= ControlChars.CrLf
				UserNames &= objLockFileInfo.WindowsUserName
			Next
			' Abort throws, and Ignore throws unless message 25 is confirmed with Ok. Retry runs
			' the whole update again recursively and then sets DoUpdate to False, so this outer
			' call skips loading, locking and all steps. Any other button shows message 24 again.
			Do While DoUpdate = True
				Select Case clsJTLConnectorBase.Messenger.Message(24).Show(UserNames)
					Case MsgBoxResult.Abort
						Throw New xmlDBManager.UserAbortedException("Update durch Benutzer abgebrochen!")
					Case MsgBoxResult.Ignore
						If clsJTLConnectorBase.Messenger.Message(25).Show = MsgBoxResult.Ok Then
							Exit Do
						Else
							Throw New xmlDBManager.UserAbortedException("Update durch Benutzer abgebrochen!")
						End If
					Case MsgBoxResult.Retry
						Me.Update(DataSetFileName, CurrentDataBaseVersion, RequiredDataBaseVersion)
						DoUpdate = False
				End Select
			Loop
		End If

		If DoUpdate = True Then
			DataSetToFill = New DataSet
			DataSetToFill.ReadXml(DataSetFileName)
			' The lock is written only after the XML has loaded, so a file that fails to parse
			' leaves no lock entry behind.
			Me.LockApplication()
		End If

		Try

			If DoUpdate = True Then
				Me.BackupData()
			Else
				' This branch runs only after a Retry and removes every file ending in _SIC.XML
				' from the data folder.
				Dim FileNames() As String = System.IO.Directory.GetFiles(Me._JTLConnectorBase.DataPath)
				If FileNames IsNot Nothing AndAlso FileNames.Length > 0 Then
					For Each FileName As String In FileNames
						If FileName.Trim.ToUpper.EndsWith("_SIC.XML") = True Then
							System.IO.File.Delete(FileName)
						End If
					Next
				End If
			End If

			If DoUpdate = True Then
				' Each check also accepts the version its own step produces, and each step sets
				' CurrentDataBaseVersion to the version the next check accepts. Starting at
				' "15.10.1", the second step runs again, then the third through sixth, ending at
				' "18.6.1". Steps that add columns check for them first, so these reruns leave
				' existing columns and values unchanged.
				If DoUpdate = True AndAlso (CurrentDataBaseVersion = "14.7.1" Or CurrentDataBaseVersion = "14.11.1") Then
					If InitialDataBaseVersion.Length = 0 Then InitialDataBaseVersion = CurrentDataBaseVersion
					Me.Update_14_7_1_To_15_4_1(DataSetToFill)
					CurrentDataBaseVersion = "15.4.1"
					Result = True
				End If
				If DoUpdate = True AndAlso (CurrentDataBaseVersion = "15.4.1" Or CurrentDataBaseVersion = "15.10.1") Then
					If InitialDataBaseVersion.Length = 0 Then InitialDataBaseVersion = CurrentDataBaseVersion
					Me.Update_15_4_1_To_15_10_1(DataSetToFill)
					CurrentDataBaseVersion = "15.10.1"
					Result = True
				End If
				If DoUpdate = True AndAlso (CurrentDataBaseVersion = "15.10.1" Or CurrentDataBaseVersion = "16.7.1") Then
					If InitialDataBaseVersion.Length = 0 Then InitialDataBaseVersion = CurrentDataBaseVersion
					Me.Update_15_10_1_To_16_7_1(DataSetToFill)
					CurrentDataBaseVersion = "16.7.1"
					Result = True
				End If
				If DoUpdate = True AndAlso (CurrentDataBaseVersion = "16.7.1" Or CurrentDataBaseVersion = "16.10.1") Then
					If InitialDataBaseVersion.Length = 0 Then InitialDataBaseVersion = CurrentDataBaseVersion
					Me.Update_16_7_1_To_16_10_1(DataSetToFill)
					CurrentDataBaseVersion = "16.10.1"
					Result = True
				End If
				If DoUpdate = True AndAlso (CurrentDataBaseVersion = "16.10.1" Or CurrentDataBaseVersion = "17.3.1") Then
					If InitialDataBaseVersion.Length = 0 Then InitialDataBaseVersion = CurrentDataBaseVersion
					Me.Update_16_10_1_To_17_3_1(DataSetToFill)
					CurrentDataBaseVersion = "17.3.1"
					Result = True
				End If
				If DoUpdate = True AndAlso CurrentDataBaseVersion = "17.3.1" Then
					If InitialDataBaseVersion.Length = 0 Then InitialDataBaseVersion = CurrentDataBaseVersion
					Me.Update_17_3_1_To_18_6_1(DataSetToFill)
					CurrentDataBaseVersion = "18.6.1"
					Result = True
				End If
				' A version the chain does not know, such as "13.1.1", stays unchanged and raises
				' this error after the backup has been made; the Catch then releases the lock.
				If DoUpdate = True AndAlso Not CurrentDataBaseVersion = RequiredDataBaseVersion Then
					Throw New ConverterInitFailedException("Die Datenbank konnte nicht von Version " & CurrentDataBaseVersion & " auf die Version " & RequiredDataBaseVersion & " aktualisiert werden!")
				End If
				If DoUpdate = True Then
					' AcceptChanges runs before WriteXml, so the file is written without pending
					' row changes.
					DataSetToFill.AcceptChanges()
					DataSetToFill.WriteXml(DataSetFileName)
					DataSetToFill.Dispose()
				End If
				If DoUpdate = True Then Me.UnlockApplication()
				' If no step ran, InitialDataBaseVersion is still empty when it is passed to
				' message 26.
				If DoUpdate = True Then clsJTLConnectorBase.Messenger.Message(26).Show(InitialDataBaseVersion, CurrentDataBaseVersion)
			End If

		Catch ex As Exception
			' Any failure after the lock was written releases the lock before the
			' exception goes to the caller.
			Me.UnlockApplication()
			Throw ex
		End Try

		Return Result
	End Function

	Private Function GetApplicationLockStatus() As GetApplicationLockStatusResult
		Dim Result As New GetApplicationLockStatusResult
		Result.Locked = False
		Result.LockFileInfos = Nothing

		' GetFileLockInfos returns an empty list, not Nothing, when the lock file is missing or
		' empty.
		Dim LockFileInfos As List(Of clsLockFileInfo) = Me.GetFileLockInfos
		If LockFileInfos IsNot Nothing AndAlso LockFileInfos.Count > 0 Then
			Dim Search As Boolean = True
			' Removing an item invalidates the For Each enumerator, so the scan exits after each
			' removal and restarts until a full pass removes nothing.
			Do While Search = True
				Search = False
				For Each objLockFileInfo As clsLockFileInfo In LockFileInfos
					If objLockFileInfo.ComputerName = My.Computer.Name AndAlso objLockFileInfo.WindowsUserName = My.User.Name Then
						LockFileInfos.Remove(objLockFileInfo)
						Search = True
						Exit For
					End If
				Next
			Loop
		End If

		If LockFileInfos IsNot Nothing AndAlso LockFileInfos.Count > 0 Then
			Result.Locked = True
			Result.LockFileInfos = LockFileInfos
		End If

		Return Result
	End Function

	Private Sub LockApplication()
		' The lock file is opened with append set to False, so this single entry replaces every
		' earlier line.
		Dim FileName As String = Me._JTLConnectorBase.DataPath & "\JTLConnector.xml"
		Dim swFileStream As System.IO.StreamWriter = Nothing
		Dim utEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)

		Try
			swFileStream = New System.IO.StreamWriter(FileName, False, utEncoding)
			Dim ComputerAndUser As String = My.Computer.Name & ";" & My.User.Name
			' Each line has the form path;computer;user, which GetFileLockInfos splits back into
			' three parts.
			Dim LockFileAndComputerAndUser As String = Me._JTLConnectorBase.DataPath & "\JTLConnectorDB.xml" & ";" & ComputerAndUser
			swFileStream.WriteLine(LockFileAndComputerAndUser)
			swFileStream.Close()
			swFileStream.Dispose()
		Catch ex As Exception
			If Not swFileStream Is Nothing Then
				swFileStream.Close()
				swFileStream.Dispose()
			End If
			Throw ex
		End Try
	End Sub

	Private Sub UnlockApplication()
		Dim FileName As String = Me._JTLConnectorBase.DataPath & "\JTLConnector.xml"
		Dim swFileStream As System.IO.StreamWriter = Nothing
		Dim utEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)

		Try
			' Append is False and nothing is written, so the file is emptied and the lock released.
			swFileStream = New System.IO.StreamWriter(FileName, False, utEncoding)
			swFileStream.Close()
			swFileStream.Dispose()
		Catch ex As Exception
			If Not swFileStream Is Nothing Then
				swFileStream.Close()
				swFileStream.Dispose()
			End If
			Throw ex
		End Try
	End Sub

	Private Function GetFileLockInfos() As List(Of clsLockFileInfo)
		Dim Result As New List(Of clsLockFileInfo)
		Dim FileName As String = Me._JTLConnectorBase.DataPath & "\JTLConnector.xml"
		If System.IO.File.Exists(FileName) = True Then
			Dim utEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
			Dim swFileStream As System.IO.StreamReader = Nothing
			Dim sLine As String
			Try
				swFileStream = New System.IO.StreamReader(FileName, utEncoding)
				Do While Not swFileStream.EndOfStream = True
					sLine = swFileStream.ReadLine
					' A line with fewer than three parts makes the LineParts indexing throw; the
					' Catch closes the reader and rethrows.
					Dim LineParts() As String = sLine.Split(Convert.ToChar(";"))

					' Only the upper-cased name and extension are kept, so entries compare the
					' same whatever folder path was written.
					Dim SplitFileNameResult As Files.SplitFileNameResult = Files.SplitFileName(LineParts(0).ToUpper)
					Dim LockFileName As String = SplitFileNameResult.FileName & "." & SplitFileNameResult.Extension
					Dim LockFileInfo As New clsLockFileInfo(LockFileName, LineParts(1), LineParts(2))
					Result.Add(LockFileInfo)
				Loop
				swFileStream.Close()
				swFileStream.Dispose()
			Catch ex As Exception
				If Not swFileStream Is Nothing Then
					swFileStream.Close()
					swFileStream.Dispose()
				End If
				Throw ex
			End Try
		End If

		Return Result
	End Function

	''' <summary>
	''' The match is case-insensitive because both names are upper-cased before comparing.
	''' </summary>
	Private Function ColumnExists(ByVal Table As DataTable, ByVal ColumnName As String) As Boolean
		Dim Result As Boolean = False

		ColumnName = ColumnName.ToUpper

		For Each objDataColumn As DataColumn In Table.Columns
			If objDataColumn.ColumnName.ToUpper = ColumnName Then
				Result = True
				Exit For
			End If
		Next

		Return Result
	End Function

	''' <summary>
	''' DataSet.Tables returns Nothing for an unknown name, so reading Rows throws and the Catch
	''' reports the table as missing.
	''' </summary>
	Private Function TableExists(ByVal DataSet As DataSet, ByVal TableName As String) As Boolean
		Dim Result As Boolean = True

		Try
			Dim RowCount As Integer = DataSet.Tables(TableName).Rows.Count
		Catch ex As Exception
			Result = False
		End Try

		Return Result
	End Function

	Private Function BackupData() As String
		' Dots become underscores. For example, from "15.4.1" to "18.6.1" gives
		' DataPath\BackUp_15_4_1_18_6_1.
		Dim Result As String = Me._JTLConnectorBase.DataPath & "\BackUp_" & Me._FromVersion.Replace(".", "_") & "_" & Me._RequiredVersion.Replace(".", "_")
		If Not System.IO.Directory.Exists(Result) Then
			System.IO.Directory.CreateDirectory(Result)
		Else
			' An existing backup folder is emptied first, because File.Copy without overwrite
			' throws when the target file already exists.
			Dim FileNames() As String = System.IO.Directory.GetFiles(Result)
			For Each FileName As String In FileNames
				System.IO.File.Delete(FileName)
			Next
		End If

		' Only files directly in the data folder are copied, not subfolders.
		Dim SourceFileNames() As String = System.IO.Directory.GetFiles(Me._JTLConnectorBase.DataPath)
		If SourceFileNames IsNot Nothing AndAlso SourceFileNames.Length > 0 Then
			Dim BackUpFilename As String
			For iTa As Integer = 0 To SourceFileNames.Length - 1 Step 1
				Dim SourceFileName As String = SourceFileNames(iTa)
				Dim objFileInfo As New IO.FileInfo(SourceFileName)
				BackUpFilename = Result & "\" & objFileInfo.Name
				System.IO.File.Copy(SourceFileName, BackUpFilename)

				' A _SIC.XML original is deleted only after its copy in the backup folder has been
				' written.
				If SourceFileName.ToUpper.Trim.EndsWith("_SIC.XML") = True Then
					System.IO.File.Delete(SourceFileName)
				End If
			Next
		End If

		Return Result
	End Function

	''' <summary>
	''' Requires tabSettings to hold at least one row and tabDataBaseVersion to exist with one row.
	''' The settings live in row 0.
	''' </summary>
	Private Sub Update_14_7_1_To_15_4_1(ByVal DataSetToFill As DataSet)
		If Me.TableExists(DataSetToFill, "tabSettings") = True Then
			Dim tabSettings As DataTable = DataSetToFill.Tables("tabSettings")
			If Me.ColumnExists(tabSettings, "JTLCompanyID") = False Then
				tabSettings.Columns.Add(New DataColumn("JTLCompanyID", GetType(Integer)))
				' -1 is written into the new JTLCompanyID column of the settings row.
				tabSettings.Rows(0).Item("JTLCompanyID") = -1
			End If
			tabSettings.AcceptChanges()
			Dim tabDataBaseVersion As DataTable = DataSetToFill.Tables("tabDataBaseVersion")
			tabDataBaseVersion.Rows(0).Item("Version") = "15.4.1"
			tabDataBaseVersion.AcceptChanges()
		End If
	End Sub

	''' <summary>
	''' The new ConnectionTimeout column gets 5 in the settings row.
	''' </summary>
	Private Sub Update_15_4_1_To_15_10_1(ByVal DataSetToFill As DataSet)
		If Me.TableExists(DataSetToFill, "tabSettings") = True Then
			Dim tabSettings As DataTable = DataSetToFill.Tables("tabSettings")
			If Me.ColumnExists(tabSettings, "ConnectionTimeout") = False Then
				tabSettings.Columns.Add(New DataColumn("ConnectionTimeout", GetType(Integer)))
				tabSettings.Rows(0).Item("ConnectionTimeout") = 5
			End If
			tabSettings.AcceptChanges()
			Dim tabDataBaseVersion As DataTable = DataSetToFill.Tables("tabDataBaseVersion")
			tabDataBaseVersion.Rows(0).Item("Version") = "15.10.1"
			tabDataBaseVersion.AcceptChanges()
		End If
	End Sub

	''' <summary>
	''' This step and the next two only stamp the new version in row 0 of tabDataBaseVersion and
	''' change no schema.
	''' </summary>
	Private Sub Update_15_10_1_To_16_7_1(ByVal DataSetToFill As DataSet)
		Dim tabDataBaseVersion As DataTable = DataSetToFill.Tables("tabDataBaseVersion")
		tabDataBaseVersion.Rows(0).Item("Version") = "16.7.1"
		tabDataBaseVersion.AcceptChanges()
	End Sub

	Private Sub Update_16_7_1_To_16_10_1(ByVal DataSetToFill As DataSet)
		Dim tabDataBaseVersion As DataTable = DataSetToFill.Tables("tabDataBaseVersion")
		tabDataBaseVersion.Rows(0).Item("Version") = "16.10.1"
		tabDataBaseVersion.AcceptChanges()
	End Sub

	Private Sub Update_16_10_1_To_17_3_1(ByVal DataSetToFill As DataSet)
		Dim tabDataBaseVersion As DataTable = DataSetToFill.Tables("tabDataBaseVersion")
		tabDataBaseVersion.Rows(0).Item("Version") = "17.3.1"
		tabDataBaseVersion.AcceptChanges()
	End Sub

	''' <summary>
	''' This step depends on the JTLCompanyID column that the 14.7.1 step adds.
	''' </summary>
	Private Sub Update_17_3_1_To_18_6_1(ByVal DataSetToFill As DataSet)
		If Me.TableExists(DataSetToFill, "tabSettings") = True Then
			Dim tabSettings As DataTable = DataSetToFill.Tables("tabSettings")
			If Me.ColumnExists(tabSettings, "ExportFormat") = False Then
				tabSettings.Columns.Add(New DataColumn("ExportFormat", GetType(Integer)))
				tabSettings.Rows(0).Item("ExportFormat") = ExportFormats.CSV
			End If
			If Me.ColumnExists(tabSettings, "JTLCompanyIDs") = False Then
				tabSettings.Columns.Add(New DataColumn("JTLCompanyIDs", GetType(String)))
				' The single company ID is copied as text into the new JTLCompanyIDs column.
				' JTLCompanyID is then reset to -1, so that column no longer holds the value.
				tabSettings.Rows(0).Item("JTLCompanyIDs") = tabSettings.Rows(0).Item("JTLCompanyID").ToString
				tabSettings.Rows(0).Item("JTLCompanyID") = -1
			End If
			If Me.ColumnExists(tabSettings, "AllowMultiSelect") = False Then
				tabSettings.Columns.Add(New DataColumn("AllowMultiSelect", GetType(Boolean)))
				tabSettings.Rows(0).Item("AllowMultiSelect") = True
			End If
			tabSettings.AcceptChanges()
			Dim tabDataBaseVersion As DataTable = DataSetToFill.Tables("tabDataBaseVersion")
			tabDataBaseVersion.Rows(0).Item("Version") = "18.6.1"
			tabDataBaseVersion.AcceptChanges()
		End If
	End Sub

	' IDisposable
	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		' The class holds no resources to release, so disposing only sets the flag.
		If Not Me._DisposedValue Then
		End If
		Me._DisposedValue = True
	End Sub

	' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster korrekt zu implementieren.
	Public Sub Dispose() Implements IDisposable.Dispose
		' Ändern Sie diesen Code nicht. Fügen Sie oben in Dispose(ByVal disposing As Boolean) Bereinigungscode ein.
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

End Class
