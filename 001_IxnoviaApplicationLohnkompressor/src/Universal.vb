Imports System.Threading
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices

Class Universal

	''' <summary>
	''' Maps a window handle to the ID of the process that owns that window; the ID is returned
	''' through the ByRef argument.
	''' </summary>
	Private Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hWnd As Integer, ByRef lpdwProcessId As IntPtr) As IntPtr

	Private Declare Function OpenProcessToken Lib "advapi32" (ByVal ProcessHandle As IntPtr, ByVal DesiredAccess As Integer, ByRef TokenHandle As IntPtr) As Boolean

	Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As IntPtr) As Boolean

	''' <summary>
	''' Returns the account name (DOMAIN\user) that owns the given process, or Nothing.
	''' </summary>
	Private Shared Function GetProcessOwner(proc As Process) As String
		Dim token As IntPtr = IntPtr.Zero
		Try
			If OpenProcessToken(proc.Handle, &H8, token) Then
				Using identity As New System.Security.Principal.WindowsIdentity(token)
					Return identity.Name
				End Using
			End If
		Finally
			If token <> IntPtr.Zero Then CloseHandle(token)
		End Try
		Return Nothing
	End Function

	''' <summary>
	''' Stellt fest, ob eine MS-Excel-Instanz für den angegebenen Benutzer existiert.
	''' </summary>
	''' <param name="userName">Benutzername</param>
	''' <returns>Bei vorhandener Instanz wird die entsprechende Process-Instanz, sonst Nothing zurückgegeben.</returns>
	Public Shared Function IsExcelRunning(userName As String) As Process
		Dim result As Process = Nothing

		' A blank user name returns Nothing without looking for processes. Nothing as the user
		' name throws on Trim.
		If userName.Trim.Length > 0 Then
			' GetExcelProcesses returns a list in every case, possibly empty, so only its first
			' entry matters here.
			Dim procs = Universal.GetExcelProcesses(userName)
			If Not procs Is Nothing And procs.Count > 0 Then
				result = procs.Item(0)
			End If
		End If

		Return result

	End Function

	''' <summary>
	''' Stellt fest, ob es eine MS-Excel-Instanz gibt.
	''' </summary>
	''' <param name="userName">Benutzername unter dem die Excel-Instanz laufen soll.</param>
	Public Shared Function HasExcelInstances(userName As String) As Boolean
		Dim result As Boolean = False

		' A blank user name, or any exception while collecting processes, yields False.
		If userName.Trim.Length > 0 Then
			Try
				Dim processes = Universal.GetExcelProcesses(userName)
				If Not processes Is Nothing AndAlso processes.Any Then
					result = True
				End If

			Catch ex As Exception
			End Try
		End If

		Return result
	End Function

	''' <summary>
	''' Beendet alle MS-Excel-Instanzen des angegebenen Benutzers.
	''' </summary>
	''' <returns>
	''' Anzahl der beendeten Instanzen.
	''' </returns>
	Public Shared Function KillAllExcelInstances(userName As String) As Integer
		Dim result As Integer = 0

		If userName.Trim.Length > 0 Then
			Try
				Dim processes = Universal.GetExcelProcesses(userName)
				If Not processes Is Nothing AndAlso processes.Count > 0 Then
					For Each proc As Process In processes
						Try
							proc.Kill()
							' Blocks the calling thread 3 s per instance, so four instances hold
							' it about 12 s.
							Thread.Sleep(3000)
							' Counts only kills that did not throw. Failed kills are skipped
							' without notice.
							result += 1
						Catch ex As Exception
						End Try
					Next
				End If
			Catch ex As Exception
				' Only the message of the original exception is passed on.
				Throw New XLSTerminationException(ex.Message)
			End Try
		End If

		Return result
	End Function

	''' <summary>
	''' Ermittelt alle MS-Excel-Prozesse des angegebenen Benutzers.
	''' </summary>
	''' <param name="user">Benutzername</param>
	Friend Shared Function GetExcelProcesses(user As String) As List(Of Process)
		Dim result As New List(Of Process)

		' A blank user yields an empty list. Nothing as the user throws on Trim.
		If user.Trim.Length > 0 Then
			Dim processes = Process.GetProcessesByName("Excel")
			If processes IsNot Nothing AndAlso processes.Length > 0 Then
				For Each proc As Process In processes
					Dim isUserProcess As Boolean = False
					Dim ownerName As String = Nothing
					If proc.StartInfo IsNot Nothing Then
						Try
							ownerName = GetProcessOwner(proc)
							If ownerName IsNot Nothing AndAlso ownerName = user Then
								isUserProcess = True
							End If
						Catch ex As Exception
						End Try

						If Not isUserProcess Then
							Try
								If ownerName IsNot Nothing Then
									Dim envUserName As String = ownerName.Substring(ownerName.LastIndexOf("\"c) + 1)
									If envUserName IsNot Nothing AndAlso user.ToLower.EndsWith(envUserName.ToLower) Then
										isUserProcess = True
									End If
								End If
							Catch ex As Exception
							End Try
						End If

						If isUserProcess Then
							result.Add(proc)
						End If
					End If
				Next
			End If
		End If

		Return result
	End Function

	''' <summary>
	''' Beendet den Prozess der angegebenen Excel-Anwendung.
	''' </summary>
	Friend Shared Sub KillExcelInstanceById(xlsApp As Excel.Application)
		Dim processId As IntPtr
		GetWindowThreadProcessId(xlsApp.Hwnd, processId)
		' Ends the whole process, including every workbook open in that instance.
		Process.GetProcessById(processId.ToInt32()).Kill()
	End Sub

End Class
