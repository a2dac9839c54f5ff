Imports Tellenia.Stdlw.Recurrences

''' <summary>
''' The next due date a recurrence pattern gives (RecurrencePresenter.NextOccurrence), for each
''' kind of pattern and for one that has ended.
''' </summary>
Public Class RecurrenceTests

	''' <summary>
	''' Nine o'clock is stored as the ticks of a TimeSpan, which is how TimeOfDay is given. That is
	''' why the expected dates below carry 09:00.
	''' </summary>
	Private Shared ReadOnly NineOClock As Long = TimeSpan.FromHours(9).Ticks

	''' <summary>
	''' Every pattern is built on a fresh context with the same time of day. When no start is given,
	''' StartDate is set to Nothing, as the AfterDone test does.
	''' </summary>
	Private Shared Function Pattern(ByVal frequency As RecurrenceFrequency, ByVal interval As Integer, Optional ByVal start As Date? = Nothing) As RecurrenceEntity
		Dim recurrence As RecurrenceEntity = RecurrenceEntity.GetInstance(New ConnectionContext())
		recurrence.SetField(RecurrenceTable.RecurrenceColumns.Frequency, frequency)
		recurrence.SetField(RecurrenceTable.RecurrenceColumns.Interval, interval)
		recurrence.SetField(RecurrenceTable.RecurrenceColumns.TimeOfDay, NineOClock)
		recurrence.SetField(RecurrenceTable.RecurrenceColumns.StartDate, start)
		Return recurrence
	End Function

	''' <summary>
	''' A new presenter is made for each call, so no state carries over from one test to another.
	''' </summary>
	Private Shared Function NextAfter(ByVal recurrence As RecurrenceEntity, ByVal after As Date) As Date?
		Return New RecurrencePresenter().NextOccurrence(recurrence, after)
	End Function

	<Fact>
	Public Sub DailyComesEveryIntervalDaysFromTheStart()
		' An interval of 2 from 4 March gives 4, 6, 8 March and so on. After 5 March at 10:00, the
		' next occurrence is 6 March at 09:00.
		Dim recurrence As RecurrenceEntity = Pattern(RecurrenceFrequency.Daily, 2, New Date(2024, 3, 4))
		Xunit.Assert.Equal(New Date?(New Date(2024, 3, 6, 9, 0, 0)), NextAfter(recurrence, New Date(2024, 3, 5, 10, 0, 0)))
	End Sub

	<Fact>
	Public Sub WeeklyComesOnTheNextGivenWeekday()
		Dim recurrence As RecurrenceEntity = Pattern(RecurrenceFrequency.Weekly, 1, New Date(2024, 3, 4))
		' DaysList holds the integer values of the weekdays, separated by semicolons. 5 March 2024
		' is a Tuesday and 10:00 is past that day's 09:00, so the next given weekday is Thursday,
		' 7 March.
		recurrence.SetField(RecurrenceTable.RecurrenceColumns.DaysList, CInt(RecurrenceWeekday.Tuesday) & ";" & CInt(RecurrenceWeekday.Thursday))
		Xunit.Assert.Equal(New Date?(New Date(2024, 3, 7, 9, 0, 0)), NextAfter(recurrence, New Date(2024, 3, 5, 10, 0, 0)))
	End Sub

	<Fact>
	Public Sub MonthlyOnADayPastTheMonthsEndComesOnItsLastDay()
		' April has 30 days, so day 31 falls on 30 April. After 10 April, that is the next
		' occurrence.
		Dim recurrence As RecurrenceEntity = Pattern(RecurrenceFrequency.MonthlyOnDay, 1, New Date(2024, 1, 31))
		recurrence.SetField(RecurrenceTable.RecurrenceColumns.DaysList, "31")
		Xunit.Assert.Equal(New Date?(New Date(2024, 4, 30, 9, 0, 0)), NextAfter(recurrence, New Date(2024, 4, 10)))
	End Sub

	<Fact>
	Public Sub YearlyOnAWeekdayComesInTheNextYearOnceThisYearsHasPassed()
		Dim recurrence As RecurrenceEntity = Pattern(RecurrenceFrequency.YearlyOnWeekday, 1, New Date(2020, 1, 1))
		' This is the fourth Thursday of November. In 2024 it is 28 November, which has passed by
		' 1 December, so the answer is 27 November 2025.
		recurrence.SetField(RecurrenceTable.RecurrenceColumns.DayOrder, 4)
		recurrence.SetField(RecurrenceTable.RecurrenceColumns.Weekday, RecurrenceWeekday.Thursday)
		recurrence.SetField(RecurrenceTable.RecurrenceColumns.Month, RecurrenceMonth.November)
		Xunit.Assert.Equal(New Date?(New Date(2025, 11, 27, 9, 0, 0)), NextAfter(recurrence, New Date(2024, 12, 1)))
	End Sub

	<Fact>
	Public Sub AfterDoneCountsWorkdaysFromTheDayDone()
		' Done on Friday 8 March, three workdays that skip the weekend are Monday 11, Tuesday 12
		' and Wednesday 13. The expected value has no 09:00, so this kind gives the date alone.
		Dim recurrence As RecurrenceEntity = Pattern(RecurrenceFrequency.AfterDone, 3)
		recurrence.SetField(RecurrenceTable.RecurrenceColumns.ExcludeWeekends, True)
		Xunit.Assert.Equal(New Date?(New Date(2024, 3, 13)), NextAfter(recurrence, New Date(2024, 3, 8, 17, 0, 0)))
	End Sub

	<Fact>
	Public Sub APatternPastItsEndDateComesNoMore()
		' The pattern is daily from 1 March. After 6 March at 10:00 the next day would be 7 March,
		' which is past the 6 March end date, so the result is Nothing.
		Dim recurrence As RecurrenceEntity = Pattern(RecurrenceFrequency.Daily, 1, New Date(2024, 3, 1))
		recurrence.SetField(RecurrenceTable.RecurrenceColumns.EndDate, New Date(2024, 3, 6))
		Xunit.Assert.Null(NextAfter(recurrence, New Date(2024, 3, 6, 10, 0, 0)))
	End Sub

End Class
