' Holds the state of one worksheet read from a workbook: its cells, raw data array, data row
' range, wage header columns, period values and workability flags.
Imports Microsoft.Office.Interop.Excel
Class WorkSheet

	Friend ReadOnly Property Cells As New List(Of Cell)
	Friend ReadOnly Property Columns As Integer = 0
	Friend Property DataArray As Object(,) = Nothing
	Friend Property DataEndRow As Integer = 0
	Friend Property DataStartRow As Integer = 0
	Public Property HasCalendarium As Boolean = False
	Friend Property HasWageData As Boolean = False
	Friend Property HasPeriodInfo As Boolean = False
	Public ReadOnly Property ID As Integer
	Friend Property IsBaseWorkSheet As Boolean = False
	Friend Property IsNotWorkableMessage As String
	''' <summary>
	''' IsWorkable starts as True, while IsNotWorkableMessage has no default and stays Nothing until
	''' it is assigned.
	''' </summary>
	Friend Property IsWorkable As Boolean = True
	Public Property MandateNo As Integer = 0
	''' <summary>Monat des Wertehefts basierend aus dem Monat in der Arbeitsmappe.</summary>
	Public Property Month As Integer = 0
	Public ReadOnly Property Name As String
    Friend ReadOnly Property SourceInfo As String = ""
    Friend ReadOnly Property WageHeaderColumnInfos As New List(Of WageHeaderColumnInfo)
	Friend Property WageHeaderRow As Integer = 0
	Friend ReadOnly Property WorkBook As Workbook
	''' <summary>Jahr des Wertehefts basierend aus dem Jahr in der Arbeitsmappe.</summary>
	Public Property Year As Integer = 0

	Friend Sub New(workBook As Workbook, name As String, columns As Integer, iD As Integer)

		Me.Name = name
		Me.Columns = columns
		Me.ID = iD
		Me.WorkBook = workBook
		' SourceInfo joins the owning workbook's full path with the sheet name, so the constructor
		' needs a non-null workbook.
		SourceInfo = "Quelle: " & workBook.FullFileName & ", Arbeitsblatt " & name

	End Sub


End Class
