Imports Tellenia.Stdlw.Recurrences

''' <summary>
''' The presenter behind the recurrence editor: it works out when a recurrence comes next from its
''' pattern (NextOccurrence), for the editor's preview and for the task when an occurrence is
''' done. The pattern is read from the recurrence record's columns; its DaysList holds numbers
''' separated by semicolons: RecurrenceWeekday values for a weekly pattern, days of the month
''' (1 to 31; the last day for a month that is shorter) for a monthly one.
''' </summary>
Friend Class RecurrencePresenter

	Public Sub New()
	End Sub

	''' <summary>
	''' The first moment after the given one at which the recurrence comes: on its pattern's days
	''' (every Interval days, weeks on the weekdays of DaysList, months on the days of DaysList or on
	''' the DayOrder-th Weekday, 0 for the last; years on a day or weekday of Month) at its TimeOfDay
	''' (ticks into the day), not before its StartDate; an hourly recurrence Interval minutes on, and an after-done recurrence Interval
	''' days after the given moment (the moment the task was done). Nothing once the pattern has
	''' ended: when that moment would fall after its EndDate.
	''' </summary>
	Public Function NextOccurrence(ByVal recurrence As RecurrenceEntity, ByVal after As Date) As Date?
		ArgumentGuard.c(recurrence, NameOf(recurrence))
		Dim frequency As RecurrenceFrequency = CType(ReadInteger(recurrence, RecurrenceTable.RecurrenceColumns.Frequency), RecurrenceFrequency)
		Dim interval As Integer = Math.Max(1, ReadInteger(recurrence, RecurrenceTable.RecurrenceColumns.Interval))
		Dim excludeWeekends As Boolean = CBool(If(recurrence.GetField(RecurrenceTable.RecurrenceColumns.ExcludeWeekends), False))
		Dim endDate As Date? = ReadDate(recurrence, RecurrenceTable.RecurrenceColumns.EndDate)

		Dim result As Date?
		Select Case frequency
			Case RecurrenceFrequency.Hourly
				result = after.AddMinutes(interval)
				If excludeWeekends Then
					While IsWeekend(result.Value)
						result = result.Value.Date.AddDays(1)
					End While
				End If
			Case RecurrenceFrequency.AfterDone
				result = AddDays(after.Date, interval, excludeWeekends)
			Case Else
				result = Me.NextOnCalendar(recurrence, frequency, interval, excludeWeekends, after)
		End Select

		If result.HasValue AndAlso endDate.HasValue AndAlso result.Value.Date > endDate.Value.Date Then Return Nothing
		Return result
	End Function

	''' <summary>The first day from the start (or from the given moment) that the calendar pattern takes, at its time of day, after the given moment.</summary>
	Private Function NextOnCalendar(ByVal recurrence As RecurrenceEntity, ByVal frequency As RecurrenceFrequency, ByVal interval As Integer, ByVal excludeWeekends As Boolean, ByVal after As Date) As Date?
		Dim timeOfDay As TimeSpan = TimeSpan.FromTicks(CLng(If(recurrence.GetField(RecurrenceTable.RecurrenceColumns.TimeOfDay), 0L)))
		Dim anchor As Date = If(ReadDate(recurrence, RecurrenceTable.RecurrenceColumns.StartDate), after).Date
		Dim dayOrder As Integer = ReadInteger(recurrence, RecurrenceTable.RecurrenceColumns.DayOrder)
		Dim weekday As RecurrenceWeekday = CType(ReadInteger(recurrence, RecurrenceTable.RecurrenceColumns.Weekday), RecurrenceWeekday)
		Dim month As RecurrenceMonth = CType(ReadInteger(recurrence, RecurrenceTable.RecurrenceColumns.Month), RecurrenceMonth)
		Dim days As IList(Of Integer) = ParseDays(CStr(recurrence.GetField(RecurrenceTable.RecurrenceColumns.DaysList)))

		Dim weekdays As New HashSet(Of DayOfWeek)()
		If frequency = RecurrenceFrequency.Weekly Then
			For Each value As Integer In days
				weekdays.UnionWith(DateHelper.GetWeekdays(CType(value, RecurrenceWeekday)))
			Next
			If weekdays.Count = 0 Then weekdays.Add(anchor.DayOfWeek)
		ElseIf days.Count = 0 Then
			days = New Integer() {anchor.Day}
		End If

		Dim day As Date = If(anchor > after.Date, anchor, after.Date)
		' Every period of the pattern holds a day it takes, so a few periods always suffice.
		Dim lastDay As Date = day.AddDays(400.0 * (interval + 1))
		While day <= lastDay
			If Matches(frequency, day, anchor, interval, excludeWeekends, weekdays, days, dayOrder, weekday, month) Then
				Dim moment As Date = day.Add(timeOfDay)
				If moment > after Then Return moment
			End If
			day = day.AddDays(1)
		End While
		Return Nothing
	End Function

	''' <summary>True when the pattern takes the day.</summary>
	Private Shared Function Matches(ByVal frequency As RecurrenceFrequency, ByVal day As Date, ByVal anchor As Date, ByVal interval As Integer, ByVal excludeWeekends As Boolean,
									ByVal weekdays As ISet(Of DayOfWeek), ByVal days As IList(Of Integer), ByVal dayOrder As Integer,
									ByVal weekday As RecurrenceWeekday, ByVal month As RecurrenceMonth) As Boolean
		Dim months As Integer = (day.Year * 12 + day.Month) - (anchor.Year * 12 + anchor.Month)
		Select Case frequency
			Case RecurrenceFrequency.Daily
				Return (day - anchor).Days Mod interval = 0 AndAlso Not (excludeWeekends AndAlso IsWeekend(day))
			Case RecurrenceFrequency.Weekly
				Dim weeks As Integer = (MondayOf(day) - MondayOf(anchor)).Days \ 7
				Return weeks Mod interval = 0 AndAlso weekdays.Contains(day.DayOfWeek)
			Case RecurrenceFrequency.MonthlyOnDay
				Dim lastOfMonth As Integer = Date.DaysInMonth(day.Year, day.Month)
				Return months Mod interval = 0 AndAlso days.Any(Function(n) If(n < 1 OrElse n > lastOfMonth, lastOfMonth, n) = day.Day)
			Case RecurrenceFrequency.MonthlyOnWeekday
				Return months Mod interval = 0 AndAlso DateHelper.FindNthWeekday(day, weekday, dayOrder).Date = day
			Case RecurrenceFrequency.YearlyOnDay
				Return (day.Year - anchor.Year) Mod interval = 0 AndAlso DateHelper.GetDayOfMonthDate(day, month, dayOrder).Date = day
			Case RecurrenceFrequency.YearlyOnWeekday
				Return (day.Year - anchor.Year) Mod interval = 0 AndAlso DateHelper.FindNthWeekdayOfMonth(day, month, weekday, dayOrder).Date = day
			Case Else
				Return False
		End Select
	End Function

	''' <summary>The day the given number of days later; with excludeWeekends only Monday to Friday are counted.</summary>
	Private Shared Function AddDays(ByVal day As Date, ByVal count As Integer, ByVal excludeWeekends As Boolean) As Date
		If Not excludeWeekends Then Return day.AddDays(count)
		Dim result As Date = day
		Dim counted As Integer = 0
		While counted < count
			result = result.AddDays(1)
			If Not IsWeekend(result) Then counted += 1
		End While
		Return result
	End Function

	Private Shared Function IsWeekend(ByVal day As Date) As Boolean
		Return day.DayOfWeek = DayOfWeek.Saturday OrElse day.DayOfWeek = DayOfWeek.Sunday
	End Function

	''' <summary>The Monday of the day's week.</summary>
	Private Shared Function MondayOf(ByVal day As Date) As Date
		Return day.Date.AddDays(-((CInt(day.DayOfWeek) + 6) Mod 7))
	End Function

	''' <summary>The numbers of a days list: numbers separated by semicolons.</summary>
	Private Shared Function ParseDays(ByVal daysList As String) As IList(Of Integer)
		Dim result As New List(Of Integer)()
		If String.IsNullOrEmpty(daysList) Then Return result
		For Each part As String In daysList.Split(";"c)
			Dim value As Integer
			If Integer.TryParse(part.Trim(), value) Then result.Add(value)
		Next
		Return result
	End Function

	Private Shared Function ReadInteger(ByVal recurrence As RecurrenceEntity, ByVal column As IColumn) As Integer
		Dim value As Object = recurrence.GetField(column)
		If value Is Nothing Then Return 0
		Return Convert.ToInt32(value)
	End Function

	Private Shared Function ReadDate(ByVal recurrence As RecurrenceEntity, ByVal column As IColumn) As Date?
		Dim value As Object = recurrence.GetField(column)
		If value Is Nothing Then Return Nothing
		Return CDate(value)
	End Function

End Class
