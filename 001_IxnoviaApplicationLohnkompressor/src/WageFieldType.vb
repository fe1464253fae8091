Friend Enum WageFieldType
	''' <summary>
	''' Known types run from 1 to 9. An unassigned field holds Unknown.
	''' </summary>
	Unknown = -1
	PersonalNo = 1
	Name = 2
	Surname = 3
	PerformanceDate = 4
	MainCostUnit = 5
	EntranceDate = 6
	ExitDate = 7
	WageTypeInfo = 8
	PreviousMonthCorrection = 9
End Enum
