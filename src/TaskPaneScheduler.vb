Imports DevExpress.XtraScheduler
Imports Tellenia.Stdlw.Tasks.UI

''' <summary>
''' The calendar of the task pane: the tasks of a span of days (a day, a work week, a week, a month,
''' a timeline of weeks or an agenda of the coming days) listed under their days, a task standing on
''' its due date or, without one, on its start date. It is a plain renderer: it keeps the view, the
''' first day shown, the zoom (the size of its text) and the view options the window sets, and
''' shows the days with their tasks. <see cref="Commands"/> move through the days and zoom;
''' <see cref="ViewOptions"/> hold the window's choices (grouping, compressed weekend, work time
''' only).
''' </summary>
Friend Class TaskPaneScheduler
	Inherits ListView

	Private Const MinimumZoom As Integer = -3
	Private Const MaximumZoom As Integer = 5
	Private Const TimelineWeeks As Integer = 4
	Private Const AgendaDays As Integer = 14

	Private ReadOnly _commands As SchedulerCommands
	Private ReadOnly _viewOptions As SchedulerViewOptions
	Private ReadOnly _baseFont As Font
	Private _viewType As TaskPaneViewType = TaskPaneViewType.Week
	Private _start As Date = Date.Today
	Private _zoom As Integer
	Private _tasks As New List(Of TaskItem2)()

	Public Sub New()
		MyBase.New()
		Me.View = System.Windows.Forms.View.Details
		Me.FullRowSelect = True
		Me.HideSelection = False
		Me.HeaderStyle = ColumnHeaderStyle.Nonclickable
		Me.Columns.Add("Day", 140)
		Me.Columns.Add("Task", 360)
		Me._baseFont = Me.Font
		Me._commands = New SchedulerCommands(Me)
		Me._viewOptions = New SchedulerViewOptions()
		AddHandler Me._viewOptions.Changed, Sub(sender, e) Me.RenderDays()
	End Sub

	''' <summary>Raised when the first day shown or the zoom changes.</summary>
	Public Event VisibleIntervalChanged As EventHandler

	''' <summary>The commands of the calendar: zoom in and out, move forward and back.</summary>
	Public ReadOnly Property Commands As SchedulerCommands
		Get
			Return Me._commands
		End Get
	End Property

	''' <summary>The window's choices for the calendar.</summary>
	Public ReadOnly Property ViewOptions As SchedulerViewOptions
		Get
			Return Me._viewOptions
		End Get
	End Property

	''' <summary>The calendar view shown; the grid view shows the calendar's week.</summary>
	Public Property ActiveViewType As TaskPaneViewType
		Get
			Return Me._viewType
		End Get
		Set(ByVal value As TaskPaneViewType)
			Me._viewType = value
			Me.RenderDays()
		End Set
	End Property

	''' <summary>A day the calendar shows; the view's span is laid around it (its week, its month...).</summary>
	Public Property Start As Date
		Get
			Return Me._start
		End Get
		Set(ByVal value As Date)
			Me._start = value.Date
			Me.RenderDays()
			RaiseEvent VisibleIntervalChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>The tasks the calendar places on their days.</summary>
	Public Property Tasks As IEnumerable(Of TaskItem2)
		Get
			Return Me._tasks
		End Get
		Set(ByVal value As IEnumerable(Of TaskItem2))
			Me._tasks = If(value Is Nothing, New List(Of TaskItem2)(), value.ToList())
			Me.RenderDays()
		End Set
	End Property

	''' <summary>The tasks of the selected rows.</summary>
	Public Function GetSelectedTasks() As List(Of TaskItem2)
		Dim result As New List(Of TaskItem2)()
		For Each row As ListViewItem In Me.SelectedItems
			Dim task As TaskItem2 = TryCast(row.Tag, TaskItem2)
			If task IsNot Nothing AndAlso Not result.Contains(task) Then result.Add(task)
		Next
		Return result
	End Function

	''' <summary>The first and the last day of the span the view shows.</summary>
	Public Function GetVisibleDays() As Tuple(Of Date, Date)
		Dim first As Date
		Dim last As Date
		Select Case Me._viewType
			Case TaskPaneViewType.Day
				first = Me._start
				last = Me._start
			Case TaskPaneViewType.WorkWeek
				first = WeekStart(Me._start, DayOfWeek.Monday)
				last = first.AddDays(4)
			Case TaskPaneViewType.Month
				first = New Date(Me._start.Year, Me._start.Month, 1)
				last = first.AddMonths(1).AddDays(-1)
			Case TaskPaneViewType.Timeline
				first = WeekStart(Me._start, Globalization.CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek)
				last = first.AddDays(7 * TimelineWeeks - 1)
			Case TaskPaneViewType.Agenda
				first = Me._start
				last = Me._start.AddDays(AgendaDays - 1)
			Case Else
				first = WeekStart(Me._start, Globalization.CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek)
				last = first.AddDays(6)
		End Select
		Return Tuple.Create(first, last)
	End Function

	Private Shared Function WeekStart(ByVal day As Date, ByVal firstDay As DayOfWeek) As Date
		Dim offset As Integer = (7 + day.DayOfWeek - firstDay) Mod 7
		Return day.AddDays(-offset)
	End Function

	''' <summary>Moves the span forward (1) or back (-1) by its own length.</summary>
	Private Sub Navigate(ByVal direction As Integer)
		Select Case Me._viewType
			Case TaskPaneViewType.Day
				Me.Start = Me._start.AddDays(direction)
			Case TaskPaneViewType.Month
				Me.Start = Me._start.AddMonths(direction)
			Case TaskPaneViewType.Timeline
				Me.Start = Me._start.AddDays(7 * TimelineWeeks * direction)
			Case TaskPaneViewType.Agenda
				Me.Start = Me._start.AddDays(AgendaDays * direction)
			Case Else
				Me.Start = Me._start.AddDays(7 * direction)
		End Select
	End Sub

	Private Sub Zoom(ByVal steps As Integer)
		Dim level As Integer = Math.Max(MinimumZoom, Math.Min(MaximumZoom, Me._zoom + steps))
		If level = Me._zoom Then Return
		Me._zoom = level
		Me.Font = New Font(Me._baseFont.FontFamily, CSng(Me._baseFont.Size * Math.Pow(1.25, level)), Me._baseFont.Style)
		RaiseEvent VisibleIntervalChanged(Me, EventArgs.Empty)
	End Sub

	''' <summary>The day a task stands on: its due date, or its start date; Nothing when it has neither.</summary>
	Private Shared Function GetTaskDay(ByVal task As TaskItem2) As Date?
		Dim dueDate As Date? = task.DueDate
		If dueDate.HasValue Then Return dueDate.Value.Date
		Dim startDate As Date? = task.StartDate
		If startDate.HasValue Then Return startDate.Value.Date
		Return Nothing
	End Function

	''' <summary>Lists the days of the span, each followed by its tasks.</summary>
	Private Sub RenderDays()
		Dim span As Tuple(Of Date, Date) = Me.GetVisibleDays()
		Dim selected As List(Of TaskItem2) = Me.GetSelectedTasks()
		Dim boldFont As New Font(Me.Font, FontStyle.Bold)
		Me.BeginUpdate()
		Try
			Me.Items.Clear()
			Dim day As Date = span.Item1
			While day <= span.Item2
				Dim isWeekend As Boolean = day.DayOfWeek = DayOfWeek.Saturday OrElse day.DayOfWeek = DayOfWeek.Sunday
				Dim days As New List(Of Date) From {day}
				' A compressed weekend shows Saturday and Sunday as one day in the week and month views.
				If Me._viewOptions.CompressWeekend AndAlso isWeekend AndAlso day.DayOfWeek = DayOfWeek.Saturday AndAlso day < span.Item2 AndAlso (Me._viewType = TaskPaneViewType.Week OrElse Me._viewType = TaskPaneViewType.FullWeek OrElse Me._viewType = TaskPaneViewType.Month) Then
					days.Add(day.AddDays(1))
				End If
				Dim header As New ListViewItem(String.Join(" / ", days.Select(Function(d) d.ToString("ddd d MMM"))))
				header.Font = boldFont
				header.BackColor = If(days.Contains(Date.Today), SystemColors.Info, SystemColors.Control)
				Me.Items.Add(header)
				For Each task As TaskItem2 In Me._tasks
					Dim taskDay As Date? = GetTaskDay(task)
					If taskDay.HasValue AndAlso days.Contains(taskDay.Value) Then
						Dim row As New ListViewItem(New String() {String.Empty, task.Name}) With {.Tag = task}
						If task.Done Then row.ForeColor = SystemColors.GrayText
						Me.Items.Add(row)
						If selected.Contains(task) Then row.Selected = True
					End If
				Next
				day = days.Last().AddDays(1)
			End While
		Finally
			Me.EndUpdate()
		End Try
	End Sub

	''' <summary>The commands of the calendar.</summary>
	Friend NotInheritable Class SchedulerCommands

		Public Sub New(ByVal owner As TaskPaneScheduler)
			Me.ZoomIn = New SchedulerCommand(Sub() owner.Zoom(1))
			Me.ZoomOut = New SchedulerCommand(Sub() owner.Zoom(-1))
			Me.NavigateForward = New SchedulerCommand(Sub() owner.Navigate(1))
			Me.NavigateBackward = New SchedulerCommand(Sub() owner.Navigate(-1))
		End Sub

		''' <summary>Makes the text larger.</summary>
		Public ReadOnly Property ZoomIn As SchedulerCommand
		''' <summary>Makes the text smaller.</summary>
		Public ReadOnly Property ZoomOut As SchedulerCommand
		''' <summary>Shows the next span (the next day, week, month...).</summary>
		Public ReadOnly Property NavigateForward As SchedulerCommand
		''' <summary>Shows the previous span.</summary>
		Public ReadOnly Property NavigateBackward As SchedulerCommand

	End Class

	''' <summary>One command of the calendar.</summary>
	Friend NotInheritable Class SchedulerCommand

		Private ReadOnly _action As Action

		Public Sub New(ByVal action As Action)
			Me._action = action
		End Sub

		''' <summary>Runs the command.</summary>
		Public Sub Execute()
			Me._action()
		End Sub

	End Class

	''' <summary>The window's choices for the calendar; a change redraws it.</summary>
	Friend NotInheritable Class SchedulerViewOptions

		Private _groupType As SchedulerGroupType = SchedulerGroupType.None
		Private _compressWeekend As Boolean
		Private _showWorkTimeOnly As Boolean

		''' <summary>Raised when an option changes.</summary>
		Public Event Changed As EventHandler

		''' <summary>How the calendar's columns are grouped (by assignee: Resource).</summary>
		Public Property GroupType As SchedulerGroupType
			Get
				Return Me._groupType
			End Get
			Set(ByVal value As SchedulerGroupType)
				Me._groupType = value
				RaiseEvent Changed(Me, EventArgs.Empty)
			End Set
		End Property

		''' <summary>Whether Saturday and Sunday share one day in the week and month views.</summary>
		Public Property CompressWeekend As Boolean
			Get
				Return Me._compressWeekend
			End Get
			Set(ByVal value As Boolean)
				Me._compressWeekend = value
				RaiseEvent Changed(Me, EventArgs.Empty)
			End Set
		End Property

		''' <summary>Whether the day views show the working hours only.</summary>
		Public Property ShowWorkTimeOnly As Boolean
			Get
				Return Me._showWorkTimeOnly
			End Get
			Set(ByVal value As Boolean)
				Me._showWorkTimeOnly = value
				RaiseEvent Changed(Me, EventArgs.Empty)
			End Set
		End Property

	End Class

End Class
