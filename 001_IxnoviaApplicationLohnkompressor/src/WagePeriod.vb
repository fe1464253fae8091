' Holds a month and year pair that is fixed once by the constructor.
Imports Microsoft.Office.Interop

Class WagePeriod

	Friend ReadOnly Property Month As Integer
	Friend ReadOnly Property Year As Integer

	Friend Sub New(month As Integer, year As Integer)
		Me.Month = month
		Me.Year = year
	End Sub


End Class
