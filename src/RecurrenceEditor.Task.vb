Imports Tellenia.Stdlw.Recurrences

''' <summary>
''' The recurrence of the task being edited: LoadFrom shows a recurrence record (or none) in the
''' editor's inputs, SaveTo writes what the user chose back into the record, in the columns
''' RecurrencePresenter reads (Frequency, Interval, ExcludeWeekends, DaysList, DayOrder, Weekday,
''' Month, TimeOfDay as ticks, StartDate, EndDate). Choosing a pattern shows its panel.
''' </summary>
Partial Friend Class RecurrenceEditor
	Inherits UserControl

#Region "Load and save"

	''' <summary>The recurrence record shown; Nothing when the task has none yet.</summary>
	Friend ReadOnly Property Recurrence As RecurrenceEntity
		Get
			Return Me._recurrenceSettings
		End Get
	End Property

	''' <summary>
	''' Shows the recurrence (no pattern for Nothing); a task without one gets the given day as the
	''' start of a pattern the user may choose.
	''' </summary>
	Friend Sub LoadFrom(ByVal recurrence As RecurrenceEntity, ByVal defaultStart As Date)
		Me._recurrenceSettings = recurrence
		Me._daysList = Nothing
		For Each box As CheckBox In Me.WeekdayBoxes().Keys
			box.Checked = False
		Next
		For Each number As NumericUpDown In New NumericUpDown() {Me.uiInputDailyInterval, Me.uiInputWeeklyInterval, Me.uiInputMonthlyInterval, Me.uiInputMonthlyOnInterval, Me.uiInputAfterDoneInterval}
			number.Value = number.Minimum
		Next
		Me.uiInputDailyExcludeWeekend.Checked = False
		Me.uiInputAfterDoneExcludeWeekend.Checked = False
		Me.uiInputHourlyDontOnWeekends.Checked = False
		Me.uiInputEndDateEnabled.Checked = False
		Me.uiInputEndDate.Value = defaultStart.Date
		If recurrence Is Nothing Then
			Me.Pattern = Nothing
			Me.Action = RecurrenceAction.SetUndone
			Me.EmailNotification = False
			Me.EmailNotificationToAssignee = False
			Me.StartDate = defaultStart
			Me.TimeOfDay = TimeSpan.FromHours(9)
			Me.UpdatePatternPanels()
			Return
		End If

		Dim frequency As RecurrenceFrequency = CType(ReadNumber(recurrence, RecurrenceTable.RecurrenceColumns.Frequency), RecurrenceFrequency)
		Dim interval As Integer = Math.Max(1, ReadNumber(recurrence, RecurrenceTable.RecurrenceColumns.Interval))
		Dim excludeWeekends As Boolean = CBool(If(recurrence.GetField(RecurrenceTable.RecurrenceColumns.ExcludeWeekends), False))
		Me.Pattern = frequency
		Me.Action = recurrence.Action
		Me.EmailNotification = recurrence.EmailNotification
		Me.EmailNotificationToAssignee = recurrence.EmailNotificationToAssignee
		Me.StartDate = If(ReadDate(recurrence, RecurrenceTable.RecurrenceColumns.StartDate), defaultStart)
		Me.TimeOfDay = TimeSpan.FromTicks(CLng(If(recurrence.GetField(RecurrenceTable.RecurrenceColumns.TimeOfDay), 0L)) Mod TimeSpan.TicksPerDay)
		Dim endDate As Date? = ReadDate(recurrence, RecurrenceTable.RecurrenceColumns.EndDate)
		Me.uiInputEndDateEnabled.Checked = endDate.HasValue
		If endDate.HasValue Then Me.uiInputEndDate.Value = endDate.Value.Date
		Me.Mode = CType(ReadNumber(recurrence, RecurrenceTable.RecurrenceColumns.Mode), RecurrenceMode)
		Me.DayOrder = ReadNumber(recurrence, RecurrenceTable.RecurrenceColumns.DayOrder)
		Me.Weekday = CType(ReadNumber(recurrence, RecurrenceTable.RecurrenceColumns.Weekday), RecurrenceWeekday)
		Me.Month = CType(ReadNumber(recurrence, RecurrenceTable.RecurrenceColumns.Month), RecurrenceMonth)
		Me._daysList = CStr(recurrence.GetField(RecurrenceTable.RecurrenceColumns.DaysList))

		Select Case frequency
			Case RecurrenceFrequency.Daily
				SetNumber(Me.uiInputDailyInterval, interval)
				Me.uiInputDailyExcludeWeekend.Checked = excludeWeekends
			Case RecurrenceFrequency.Weekly
				SetNumber(Me.uiInputWeeklyInterval, interval)
				Dim days As String() = If(Me._daysList, String.Empty).Split(";"c)
				For Each entry As KeyValuePair(Of CheckBox, RecurrenceWeekday) In Me.WeekdayBoxes()
					entry.Key.Checked = days.Contains(CInt(entry.Value).ToString(Globalization.CultureInfo.InvariantCulture))
				Next
			Case RecurrenceFrequency.MonthlyOnDay
				SetNumber(Me.uiInputMonthlyInterval, interval)
			Case RecurrenceFrequency.MonthlyOnWeekday
				SetNumber(Me.uiInputMonthlyOnInterval, interval)
			Case RecurrenceFrequency.Hourly
				Me.uiInputHourlyHours.Value = Math.Min(Me.uiInputHourlyHours.Maximum, interval \ 60)
				Me.uiInputHourlyMinutes.Value = interval Mod 60
				Me.uiInputHourlyDontOnWeekends.Checked = excludeWeekends
			Case RecurrenceFrequency.AfterDone
				SetNumber(Me.uiInputAfterDoneInterval, interval)
				Me.uiInputAfterDoneExcludeWeekend.Checked = excludeWeekends
		End Select
		Me.UpdatePatternPanels()
	End Sub

	''' <summary>
	''' Writes the pattern chosen into the record (only the columns whose value changed count as
	''' changed). Call only while a pattern is chosen.
	''' </summary>
	Friend Sub SaveTo(ByVal recurrence As RecurrenceEntity)
		ArgumentGuard.c(recurrence, NameOf(recurrence))
		Dim frequency As RecurrenceFrequency = Me.Pattern.Value
		Dim interval As Integer = 1
		Dim excludeWeekends As Boolean = False
		Dim daysList As String = If(Me._daysList, String.Empty)
		Select Case frequency
			Case RecurrenceFrequency.Daily
				interval = CInt(Me.uiInputDailyInterval.Value)
				excludeWeekends = Me.uiInputDailyExcludeWeekend.Checked
			Case RecurrenceFrequency.Weekly
				interval = CInt(Me.uiInputWeeklyInterval.Value)
				daysList = String.Join(";", Me.WeekdayBoxes().Where(Function(entry) entry.Key.Checked).Select(Function(entry) CInt(entry.Value).ToString(Globalization.CultureInfo.InvariantCulture)))
			Case RecurrenceFrequency.MonthlyOnDay
				interval = CInt(Me.uiInputMonthlyInterval.Value)
			Case RecurrenceFrequency.MonthlyOnWeekday
				interval = CInt(Me.uiInputMonthlyOnInterval.Value)
			Case RecurrenceFrequency.Hourly
				interval = Math.Max(1, CInt(Me.uiInputHourlyHours.Value) * 60 + CInt(Me.uiInputHourlyMinutes.Value))
				excludeWeekends = Me.uiInputHourlyDontOnWeekends.Checked
			Case RecurrenceFrequency.AfterDone
				interval = CInt(Me.uiInputAfterDoneInterval.Value)
				excludeWeekends = Me.uiInputAfterDoneExcludeWeekend.Checked
		End Select
		If frequency <> RecurrenceFrequency.Weekly AndAlso frequency <> RecurrenceFrequency.MonthlyOnDay Then daysList = String.Empty

		Put(recurrence, RecurrenceTable.RecurrenceColumns.Frequency, frequency)
		Put(recurrence, RecurrenceTable.RecurrenceColumns.Interval, interval)
		Put(recurrence, RecurrenceTable.RecurrenceColumns.Mode, Me.Mode)
		Put(recurrence, RecurrenceTable.RecurrenceColumns.ExcludeWeekends, excludeWeekends)
		Put(recurrence, RecurrenceTable.RecurrenceColumns.DaysList, daysList)
		Put(recurrence, RecurrenceTable.RecurrenceColumns.DayOrder, Me.DayOrder)
		Put(recurrence, RecurrenceTable.RecurrenceColumns.Weekday, Me.Weekday)
		Put(recurrence, RecurrenceTable.RecurrenceColumns.Month, Me.Month)
		Put(recurrence, RecurrenceTable.RecurrenceColumns.TimeOfDay, If(Me.TimeOfDayEnabled, Me.TimeOfDay.Ticks, 0L))
		Put(recurrence, RecurrenceTable.RecurrenceColumns.StartDate, Me.StartDateEffective)
		If ReadDate(recurrence, RecurrenceTable.RecurrenceColumns.OriginalStartDate) Is Nothing Then Put(recurrence, RecurrenceTable.RecurrenceColumns.OriginalStartDate, Me.StartDateEffective)
		Put(recurrence, RecurrenceTable.RecurrenceColumns.EndDate, If(Me.uiInputEndDateEnabled.Checked, New Date?(Me.uiInputEndDate.Value.Date), Nothing))
		If recurrence.Action <> Me.Action Then recurrence.Action = Me.Action
		If recurrence.EmailNotification <> Me.EmailNotification Then recurrence.EmailNotification = Me.EmailNotification
		If recurrence.EmailNotificationToAssignee <> Me.EmailNotificationToAssignee Then recurrence.EmailNotificationToAssignee = Me.EmailNotificationToAssignee
	End Sub

	''' <summary>The days list loaded (weekdays or days of the month); kept for the monthly pattern, which has no day inputs.</summary>
	Private _daysList As String

	''' <summary>The weekly pattern's day check boxes, with the weekday each stands for.</summary>
	Private Function WeekdayBoxes() As Dictionary(Of CheckBox, RecurrenceWeekday)
		Return New Dictionary(Of CheckBox, RecurrenceWeekday) From {
			{Me.uiInputWeeklyMonday, RecurrenceWeekday.Monday}, {Me.uiInputWeeklyTuesday, RecurrenceWeekday.Tuesday},
			{Me.uiInputWeeklyWednesday, RecurrenceWeekday.Wednesday}, {Me.uiInputWeeklyThursday, RecurrenceWeekday.Thursday},
			{Me.uiInputWeeklyFriday, RecurrenceWeekday.Friday}, {Me.uiInputWeeklySaturday, RecurrenceWeekday.Saturday},
			{Me.uiInputWeeklySunday, RecurrenceWeekday.Sunday}}
	End Function

	''' <summary>Stores the value in the column and counts the column as changed, unless it holds that value already.</summary>
	Private Shared Sub Put(ByVal recurrence As RecurrenceEntity, ByVal column As IColumn, ByVal value As Object)
		If Object.Equals(Comparable(recurrence.GetField(column)), Comparable(value)) Then Return
		recurrence.SetPropertyValue(column)
		recurrence.SetField(column, value)
	End Sub

	''' <summary>A stored value in a form that compares equal to the value set: enums and whole numbers as Long, no value as Nothing.</summary>
	Private Shared Function Comparable(ByVal value As Object) As Object
		If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
		If TypeOf value Is [Enum] OrElse TypeOf value Is Integer OrElse TypeOf value Is Long OrElse TypeOf value Is Short OrElse TypeOf value Is Byte Then Return Convert.ToInt64(value)
		Return value
	End Function

	Private Shared Function ReadNumber(ByVal recurrence As RecurrenceEntity, ByVal column As IColumn) As Integer
		Dim value As Object = recurrence.GetField(column)
		If value Is Nothing OrElse TypeOf value Is DBNull Then Return 0
		Return Convert.ToInt32(value)
	End Function

	Private Shared Function ReadDate(ByVal recurrence As RecurrenceEntity, ByVal column As IColumn) As Date?
		Dim value As Object = recurrence.GetField(column)
		If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
		Return CDate(value)
	End Function

	Private Shared Sub SetNumber(ByVal input As NumericUpDown, ByVal value As Integer)
		input.Value = Math.Max(input.Minimum, Math.Min(input.Maximum, value))
	End Sub

#End Region

#Region "Pattern panels"

	''' <summary>Shows the panel of the pattern chosen (none with no pattern) and the properties while a pattern is chosen.</summary>
	Private Sub UpdatePatternPanels()
		Dim frequency As RecurrenceFrequency? = Me.Pattern
		For Each entry As KeyValuePair(Of RecurrenceFrequency, Control) In Me._frequencyPanels
			entry.Value.Visible = frequency.HasValue AndAlso entry.Key = frequency.Value
		Next
		Me.uiLayoutProperties.Visible = frequency.HasValue
		Me.uiInputTime.Enabled = Me.TimeOfDayEnabled
		Me.uiInputEndDate.Enabled = Me.uiInputEndDateEnabled.Checked
	End Sub

	Private Sub OnPatternInputChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiInputPattern.SelectedIndexChanged, uiInputHourlyFromNowAndNextProgramStart.CheckedChanged, uiInputEndDateEnabled.CheckedChanged
		Me.UpdatePatternPanels()
	End Sub

#End Region

End Class
