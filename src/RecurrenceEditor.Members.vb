' Holds the pattern-dependent accessors, label tables and setup for a recurrence editing control.
' DayOrder, Weekday, Month and Mode check Pattern on every call. They read or write whichever
' input control belongs to that pattern. When the pattern has no such input, reads return a fixed
' default and writes are dropped, so Pattern must be set before writing these values. The
' constructor builds the controls, fills each choice list from its label map, maps frequencies to
' panels and applies labels.
Imports System.ComponentModel
Imports Tellenia.Stdlw.Recurrences

Partial Friend Class RecurrenceEditor
	Inherits UserControl

	''' <summary>
	''' The meaning depends on the pattern. For the two weekday patterns it is the ordinal picked in
	''' a dropdown. For YearlyOnDay it is the day number from a numeric input, so a yearly day of 15
	''' reads back as 15. Any other pattern reads 1, and a write is ignored.
	''' </summary>
	Public Property DayOrder As Integer
		Get
			Select Case Pattern
				Case RecurrenceFrequency.MonthlyOnWeekday
					Return CInt(Me.uiInputMonthlyOnDayOrder.SelectedValue)
				Case RecurrenceFrequency.YearlyOnDay
					' The numeric input holds a Decimal, so it needs Convert rather than a direct
					' cast of SelectedValue.
					Return Convert.ToInt32(Me.uiInputYearlyDay.Value)
				Case RecurrenceFrequency.YearlyOnWeekday
					Return CInt(Me.uiInputYearlyOnDayOrder.SelectedValue)
				Case Else
					Return 1
			End Select
		End Get
		Set(ByVal value As Integer)
			Select Case Pattern
				Case RecurrenceFrequency.MonthlyOnWeekday
					uiInputMonthlyOnDayOrder.SelectedValue = value
				Case RecurrenceFrequency.YearlyOnDay
					uiInputYearlyDay.Value = value
				Case RecurrenceFrequency.YearlyOnWeekday
					uiInputYearlyOnDayOrder.SelectedValue = value
			End Select
		End Set
	End Property

	''' <summary>
	''' Each weekday pattern has its own dropdown, and the selected value is cast back to the enum.
	''' Patterns without a weekday read Monday.
	''' </summary>
	Private Property Weekday As RecurrenceWeekday
		Get
			Select Case Pattern
				Case RecurrenceFrequency.MonthlyOnWeekday
					Return CType(Me.uiInputMonthlyOnWeekday.SelectedValue, RecurrenceWeekday)
				Case RecurrenceFrequency.YearlyOnWeekday
					Return CType(Me.uiInputYearlyOnWeekday.SelectedValue, RecurrenceWeekday)
				Case Else
					Return RecurrenceWeekday.Monday
			End Select
		End Get
		Set(ByVal value As RecurrenceWeekday)
			Select Case Pattern
				Case RecurrenceFrequency.MonthlyOnWeekday
					Me.uiInputMonthlyOnWeekday.SelectedValue = value
				Case RecurrenceFrequency.YearlyOnWeekday
					Me.uiInputYearlyOnWeekday.SelectedValue = value
			End Select
		End Set
	End Property

	''' <summary>
	''' Only the yearly patterns have a month input, each on its own panel. Every other pattern
	''' reads January.
	''' </summary>
	Private Property Month As RecurrenceMonth
		Get
			Select Case Pattern
				Case RecurrenceFrequency.YearlyOnDay
					Return CType(Me.uiInputYearlyMonth.SelectedValue, RecurrenceMonth)
				Case RecurrenceFrequency.YearlyOnWeekday
					Return CType(Me.uiInputYearlyOnMonth.SelectedValue, RecurrenceMonth)
				Case Else
					Return RecurrenceMonth.January
			End Select
		End Get
		Set(ByVal value As RecurrenceMonth)
			Select Case Pattern
				Case RecurrenceFrequency.YearlyOnDay
					Me.uiInputYearlyMonth.SelectedValue = value
				Case RecurrenceFrequency.YearlyOnWeekday
					Me.uiInputYearlyOnMonth.SelectedValue = value
			End Select
		End Set
	End Property

	''' <summary>
	''' Only the Hourly pattern exposes mode checkboxes. Every other pattern reads Normal and
	''' ignores writes.
	''' </summary>
	Private Property Mode As RecurrenceMode
		Get
			Select Case Pattern
				Case RecurrenceFrequency.Hourly
					' This box is tested first, so it wins when both boxes are checked.
					If uiInputHourlyFromNowAndNextProgramStart.Checked Then
						Return RecurrenceMode.FromStartOnlyWhenRunning
					End If
					If uiInputHourlyOnlyWhenRunning.Checked Then
						Return RecurrenceMode.OnlyWhenRunning
					End If
					Return RecurrenceMode.Normal
				Case Else
					Return RecurrenceMode.Normal
			End Select
		End Get
		Set(ByVal value As RecurrenceMode)
			Select Case Pattern
				Case RecurrenceFrequency.Hourly
					Select Case value
						Case RecurrenceMode.Normal
							Me.uiInputHourlyFromNowAndNextProgramStart.Checked = False
							Me.uiInputHourlyOnlyWhenRunning.Checked = False
						Case RecurrenceMode.OnlyWhenRunning
							Me.uiInputHourlyFromNowAndNextProgramStart.Checked = False
							uiInputHourlyOnlyWhenRunning.Checked = True
						' Only the first box is set here, and the other box keeps its state. The
						' getter still yields FromStartOnlyWhenRunning because it tests this box
						' first.
						Case RecurrenceMode.FromStartOnlyWhenRunning
							Me.uiInputHourlyFromNowAndNextProgramStart.Checked = True
					End Select
			End Select
		End Set
	End Property

	''' <summary>
	''' This is true only when settings are loaded and their Guid already exists in the recurrences
	''' table. Freshly created, unsaved settings therefore read false.
	''' </summary>
	Public ReadOnly Property IsEdit As Boolean
		Get
			If Me._recurrenceSettings Is Nothing Then Return False
			If DataModels.ModelRecurrences.DbTable.Exists(Me._recurrenceSettings.Guid) Then
				Return True
			End If
			Return False
		End Get
	End Property

	''' <summary>
	''' CType throws if the hosting form is some other form type. It yields Nothing when the control
	''' has no parent form.
	''' </summary>
	Private ReadOnly Property MenuProvider As TaskEditorForm
		Get
			Return CType(ParentForm, TaskEditorForm)
		End Get
	End Property

	Private _showPromo As Boolean = False
	Private _previewText As String = String.Empty

	''' <summary>
	''' The Nothing key gives the pattern list an entry that selects no frequency, which is why the
	''' key type is nullable.
	''' </summary>
	Private _frequencyLabels As New LabelMap(Of System.Nullable(Of RecurrenceFrequency), String) From { _
			{Nothing, StringTable.GetString(117397)}, _
			{RecurrenceFrequency.Daily, StringTable.GetString(117436)}, _
			{RecurrenceFrequency.Weekly, StringTable.GetString(117416)}, _
			{RecurrenceFrequency.MonthlyOnDay, StringTable.GetString(117413)}, _
			{RecurrenceFrequency.MonthlyOnWeekday, StringTable.GetString(117463)}, _
			{RecurrenceFrequency.YearlyOnDay, StringTable.GetString(117492)}, _
			{RecurrenceFrequency.YearlyOnWeekday, StringTable.GetString(117473)}, _
			{RecurrenceFrequency.Hourly, StringTable.GetString(118017)}, _
			{RecurrenceFrequency.AfterDone, StringTable.GetString(118066)} _
	}

	Private _actionLabels As New LabelMap(Of RecurrenceAction, String) From { _
			{RecurrenceAction.SetUndone, StringTable.GetString(115995)}, _
			{RecurrenceAction.SetUndoneAndNotify, StringTable.GetString(115990)}, _
			{RecurrenceAction.Duplicate, StringTable.GetString(116031)}, _
			{RecurrenceAction.DuplicateAndNotify, StringTable.GetString(116021)}, _
			{RecurrenceAction.Notify, StringTable.GetString(116061)} _
	}

	''' <summary>
	''' The keys are bound as list values, so the order shown here is the display order, with 0
	''' last.
	''' </summary>
	Private _intervalLabels As New LabelMap(Of Integer, String) From { _
			{1, StringTable.GetString(118108)}, _
			{2, StringTable.GetString(118102)}, _
			{3, StringTable.GetString(118089)}, _
			{4, StringTable.GetString(118083)}, _
			{0, StringTable.GetString(118138)} _
	}

	Private _weekdayLabels As New LabelMap(Of RecurrenceWeekday, String) From { _
			{RecurrenceWeekday.Monday, StringTable.GetString(117160)}, _
			{RecurrenceWeekday.Tuesday, StringTable.GetString(117132)}, _
			{RecurrenceWeekday.Wednesday, StringTable.GetString(117101)}, _
			{RecurrenceWeekday.Thursday, StringTable.GetString(117069)}, _
			{RecurrenceWeekday.Friday, StringTable.GetString(117024)}, _
			{RecurrenceWeekday.Saturday, StringTable.GetString(116999)}, _
			{RecurrenceWeekday.Sunday, StringTable.GetString(117018)}, _
			{RecurrenceWeekday.Weekday, StringTable.GetString(118143)}, _
			{RecurrenceWeekday.WeekendDay, StringTable.GetString(118135)} _
	}

	Private _monthLabels As New LabelMap(Of RecurrenceMonth, String) From { _
			{RecurrenceMonth.January, StringTable.GetString(116947)}, _
			{RecurrenceMonth.February, StringTable.GetString(116939)}, _
			{RecurrenceMonth.March, StringTable.GetString(116928)}, _
			{RecurrenceMonth.April, StringTable.GetString(116986)}, _
			{RecurrenceMonth.May, StringTable.GetString(116988)}, _
			{RecurrenceMonth.June, StringTable.GetString(116976)}, _
			{RecurrenceMonth.July, StringTable.GetString(116981)}, _
			{RecurrenceMonth.August, StringTable.GetString(116974)}, _
			{RecurrenceMonth.September, StringTable.GetString(116961)}, _
			{RecurrenceMonth.October, StringTable.GetString(117535)}, _
			{RecurrenceMonth.November, StringTable.GetString(117527)}, _
			{RecurrenceMonth.December, StringTable.GetString(117516)} _
	}

	''' <summary>
	''' Filled by MapPanels, with one panel per frequency. The Nothing pattern has no panel.
	''' </summary>
	Private _frequencyPanels As New Dictionary(Of RecurrenceFrequency, Control)()

	Private _isUpdating As Boolean = False
	Private _isDirty As Boolean = False
	Private _isInitialized As Boolean = False
	Private _isValidating As Boolean = False
	Private _isReadOnly As Boolean = False
	Private _hasChanges As Boolean = False

	Public Sub New()
		' Reading application settings is skipped in the designer, where that instance is not
		' available.
		If LicenseManager.UsageMode <> LicenseUsageMode.Designtime Then
			_localizer = AppContext3.Instance.Settings
		End If
		InitializeComponent()
		' This widens the hourly minutes input to the full Decimal range, so the control itself
		' never clamps a value written from code.
		uiInputHourlyMinutes.Maximum = Decimal.MaxValue
		uiInputHourlyMinutes.Minimum = Decimal.MinValue
		' Lists are bound only after InitializeComponent, because they target controls that it
		' creates.
		BindPatternList()
		MapPanels()
		BindActionList()
		BindIntervalList()
		BindWeekdayList()
		BindMonthList()
		ApplyLabels()
		ToolTipBinder.Bind(uiToolTipBank)
	End Sub

	Private Sub BindPatternList()
		Me.BindList(Of System.Nullable(Of RecurrenceFrequency), String)(Me.uiInputPattern, Me._frequencyLabels)
	End Sub

	Private Sub MapPanels()
		' Clearing first makes the mapping repeatable. The indexer assignments would overwrite
		' entries anyway rather than throw on duplicates.
		Me._frequencyPanels.Clear()
		Me._frequencyPanels(RecurrenceFrequency.Daily) = Me.uiPanelDaily
		Me._frequencyPanels(RecurrenceFrequency.Weekly) = Me.uiPanelWeekly
		Me._frequencyPanels(RecurrenceFrequency.MonthlyOnDay) = Me.uiPanelMonthly
		Me._frequencyPanels(RecurrenceFrequency.MonthlyOnWeekday) = Me.uiPanelMonthlyOn
		Me._frequencyPanels(RecurrenceFrequency.YearlyOnDay) = Me.uiPanelYearly
		Me._frequencyPanels(RecurrenceFrequency.YearlyOnWeekday) = Me.uiPanelYearlyOn
		Me._frequencyPanels(RecurrenceFrequency.Hourly) = Me.uiPanelHourly
		Me._frequencyPanels(RecurrenceFrequency.AfterDone) = Me.uiPanelAfterDone
	End Sub

End Class
