Namespace Tellenia
	''' <summary>
	''' The default start or due date of a new task. Each value is the position of its item in
	''' the options dialog's date combos. The dialog loads a value with one set of names and saves
	''' the item at the same position with another, so the names at one position share a value
	''' and a saved choice shows again at its position.
	''' </summary>
	Public Enum eOptions_NewTasks_DateValues
		Empty = 0
		Today = 1
		Tomorrow = 2
		InOneWeek = 3
		InTwoWeeks = 4
		InOneMonth = 5
		InTwoMonths = 6
		InSixMonths = 7
		InOneYear = 8
		Sunday = 9
		LastSunday = 10
		Fri = InOneWeek
		Sat = InTwoWeeks
		Sun = InOneMonth
		Mon = InTwoMonths
		Tue = InSixMonths
		Wed = InOneYear
		Thu = Sunday
		LastDayOfMonth = LastSunday
	End Enum
End Namespace
