' Recurrence settings: the action taken on recurrence, how the due date moves, frequency, running
' mode, month and weekday.
Namespace Tellenia.Stdlw.Recurrences
	Public Enum RecurrenceAction
		SetUndone = 0
		SetUndoneAndNotify = 1
		Duplicate = 2
		DuplicateAndNotify = 3
		Notify = 4
	End Enum

	Public Enum RecurrenceDueDateMode
		PreserveDuration = 0
		CurrentDate = 1
		DateOfNextRecurrence = 2
		DontChange = 3
	End Enum

	Public Enum RecurrenceFrequency
		Daily = 0
		Weekly = 1
		MonthlyOnDay = 2
		MonthlyOnWeekday = 3
		YearlyOnDay = 4
		YearlyOnWeekday = 5
		''' <summary>
		''' Hourly (6) and AfterDone (7) follow the yearly values, so numeric order is not interval
		''' order.
		''' </summary>
		Hourly = 6
		AfterDone = 7
	End Enum

	Public Enum RecurrenceMode
		Normal = 0
		OnlyWhenRunning = 1
		FromStartOnlyWhenRunning = 2
	End Enum

	Public Enum RecurrenceMonth
		''' <summary>
		''' Months are zero-based, with January = 0, while DateTime.Month is 1-based, so convert by
		''' adding or subtracting 1.
		''' </summary>
		January = 0
		February = 1
		March = 2
		April = 3
		May = 4
		June = 5
		July = 6
		August = 7
		September = 8
		October = 9
		November = 10
		December = 11
	End Enum

	Public Enum RecurrenceWeekday
		''' <summary>
		''' Monday is 0 here, unlike DayOfWeek, where Sunday is 0; values 7 and 8 lie beyond the
		''' seven single days.
		''' </summary>
		Monday = 0
		Tuesday = 1
		Wednesday = 2
		Thursday = 3
		Friday = 4
		Saturday = 5
		Sunday = 6
		Weekday = 7
		WeekendDay = 8
	End Enum
End Namespace
