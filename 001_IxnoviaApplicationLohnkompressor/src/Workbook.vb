''' <summary>
''' Holds a workbook's fixed full file path and its initially empty worksheet list.
''' </summary>
Class Workbook

	''' <summary>Vollständiger Dateipfad.</summary>
	Friend ReadOnly Property FullFileName As String = ""
	Friend ReadOnly Property WorkSheets As New List(Of WorkSheet)

	Friend Sub New(fullFileName As String)

		Me.FullFileName = fullFileName

	End Sub

End Class
