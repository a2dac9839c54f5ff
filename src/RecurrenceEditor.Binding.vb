Imports Tellenia.Stdlw.Recurrences

Partial Friend Class RecurrenceEditor
	Inherits UserControl

#Region "Choice lists"

	''' <summary>
	''' Makes a combo box offer the entries of a choice list: it shows each entry's text and its
	''' SelectedValue is the entry's value. Each box gets its own copy of the list, so two boxes
	''' bound to one list keep their own selection.
	''' </summary>
	Private Sub BindList(Of TKey, TLabel)(ByVal comboBox As ComboBox, ByVal labels As LabelMap(Of TKey, TLabel))
		comboBox.DataSource = Nothing
		comboBox.Items.Clear()
		comboBox.ValueMember = "Item1"
		comboBox.DisplayMember = "Item2"
		comboBox.DataSource = New List(Of Tuple(Of TKey, TLabel))(labels)
	End Sub

	''' <summary>The action taken when the task recurs.</summary>
	Private Sub BindActionList()
		Me.BindList(Of RecurrenceAction, String)(Me.uiInputAction, Me._actionLabels)
	End Sub

	''' <summary>Which weekday of the month (first to fourth, or last) the monthly and yearly patterns use.</summary>
	Private Sub BindIntervalList()
		Me.BindList(Of Integer, String)(Me.uiInputMonthlyOnDayOrder, Me._intervalLabels)
		Me.BindList(Of Integer, String)(Me.uiInputYearlyOnDayOrder, Me._intervalLabels)
	End Sub

	''' <summary>The weekday of the monthly and yearly weekday patterns.</summary>
	Private Sub BindWeekdayList()
		Me.BindList(Of RecurrenceWeekday, String)(Me.uiInputMonthlyOnWeekday, Me._weekdayLabels)
		Me.BindList(Of RecurrenceWeekday, String)(Me.uiInputYearlyOnWeekday, Me._weekdayLabels)
	End Sub

	''' <summary>The month of the yearly patterns.</summary>
	Private Sub BindMonthList()
		Me.BindList(Of RecurrenceMonth, String)(Me.uiInputYearlyMonth, Me._monthLabels)
		Me.BindList(Of RecurrenceMonth, String)(Me.uiInputYearlyOnMonth, Me._monthLabels)
	End Sub

	''' <summary>Names the weekly pattern's day check boxes with the weekday texts.</summary>
	Private Sub ApplyLabels()
		Me.uiInputWeeklyMonday.Text = GetLabel(Me._weekdayLabels, RecurrenceWeekday.Monday)
		Me.uiInputWeeklyTuesday.Text = GetLabel(Me._weekdayLabels, RecurrenceWeekday.Tuesday)
		Me.uiInputWeeklyWednesday.Text = GetLabel(Me._weekdayLabels, RecurrenceWeekday.Wednesday)
		Me.uiInputWeeklyThursday.Text = GetLabel(Me._weekdayLabels, RecurrenceWeekday.Thursday)
		Me.uiInputWeeklyFriday.Text = GetLabel(Me._weekdayLabels, RecurrenceWeekday.Friday)
		Me.uiInputWeeklySaturday.Text = GetLabel(Me._weekdayLabels, RecurrenceWeekday.Saturday)
		Me.uiInputWeeklySunday.Text = GetLabel(Me._weekdayLabels, RecurrenceWeekday.Sunday)
	End Sub

	''' <summary>The text of a value in a choice list.</summary>
	Private Shared Function GetLabel(Of TKey, TLabel)(ByVal labels As LabelMap(Of TKey, TLabel), ByVal key As TKey) As TLabel
		Return labels.First(Function(entry) Object.Equals(entry.Item1, key)).Item2
	End Function

#End Region

	''' <summary>Whether the start date is in use: its picker is enabled.</summary>
	Private ReadOnly Property StartDateEnabled As Boolean
		Get
			Return Me.uiInputStartDate.Enabled
		End Get
	End Property

	''' <summary>
	''' Keeps the ShowPromo choice; while the promotion shows (recurrence is not available), the
	''' editor's inputs are disabled.
	''' </summary>
	Private Sub UpdateShowPromo(ByVal value As Boolean)
		Me._showPromo = value
		Me.uiLayoutMain.Enabled = Not value
	End Sub

End Class
