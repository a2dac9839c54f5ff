Imports ComponentOwl.BetterListView
Imports Tellenia.Stdlw.Tasks.UI

''' <summary>
''' The task pane of the main window: the tasks of the selected list, either as a list
''' (<see cref="Grid"/>, a row per task with its done check box) or on a calendar
''' (<see cref="Scheduler"/>), as <see cref="ActiveViewType"/> says. A right click on a task opens
''' the task menu (edit, quick edit, add, mark done, move, copy, sticky note, e-mail, print, time
''' tracking...), a right click beside the tasks the view menu (add, paste, select, customize); the
''' window binds the menus' buttons to its actions. <see cref="DataSource"/> gives the tasks:
''' any list of task records (<see cref="TaskItem2"/>); Nothing empties the pane.
''' </summary>
Friend Class TaskPaneControl
	Inherits UserControl

	Private ReadOnly _components As New System.ComponentModel.Container()
	Private ReadOnly _toolStrip As ToolStrip
	Private ReadOnly _calendarButton As ToolStripButton
	Private ReadOnly _grid As TaskGrid
	Private ReadOnly _scheduler As TaskPaneScheduler
	Private _dataSource As Object
	Private _viewType As TaskPaneViewType = TaskPaneViewType.Grid
	Private _filling As Boolean

	''' <summary>The context menu of a task.</summary>
	Friend ReadOnly taskMenu As PopupMenu
	''' <summary>The context menu beside the tasks.</summary>
	Friend ReadOnly taskViewMenu As PopupMenu

#Region "Menu items"
	Friend ReadOnly barBtnEditTask As BarButton
	Friend ReadOnly barMnuMultiEditTask As BarSubMenu
	Friend ReadOnly barMnuMultiPriority As BarSubMenu
	Friend ReadOnly barBtnMultiPriorityIncrease As BarButton
	Friend ReadOnly barBtnMultiPriorityDecrease As BarButton
	Friend ReadOnly barBtnMultiPriorityNew As BarButton
	Friend ReadOnly barBtnMultiDueDate As BarButton
	Friend ReadOnly barBtnMultiStartDate As BarButton
	Friend ReadOnly barBtnMultiCompletionDate As BarButton
	Friend ReadOnly barBtnMultiHideUntil As BarButton
	Friend ReadOnly barMnuMultiType As BarSubMenu
	Friend ReadOnly barBtnMultiTypeEmpty As BarButton
	Friend ReadOnly barBtnMultiTypeNew As BarButton
	Friend ReadOnly barMnuMultiAssignedTo As BarSubMenu
	Friend ReadOnly barBtnMultiAssigneeSet As BarButton
	Friend ReadOnly barBtnMultiContactNew As BarButton
	Friend ReadOnly barMnuMultiContext As BarSubMenu
	Friend ReadOnly barBtnMultiContextEmpty As BarButton
	Friend ReadOnly barBtnMultiContextNew As BarButton
	Friend ReadOnly barMnuMultiStatus As BarSubMenu
	Friend ReadOnly barBtnMultiStatusNew As BarButton
	Friend ReadOnly barBtnMultiTimeEstimate As BarButton
	Friend ReadOnly barBtnMultiTimeSpent As BarButton
	Private ReadOnly barMnuMultiPercent As BarSubMenu
	Friend ReadOnly barBtnMultiPercent0 As BarButton
	Friend ReadOnly barBtnMultiPercent10 As BarButton
	Friend ReadOnly barBtnMultiPercent20 As BarButton
	Friend ReadOnly barBtnMultiPercent30 As BarButton
	Friend ReadOnly barBtnMultiPercent40 As BarButton
	Friend ReadOnly barBtnMultiPercent50 As BarButton
	Friend ReadOnly barBtnMultiPercent60 As BarButton
	Friend ReadOnly barBtnMultiPercent70 As BarButton
	Friend ReadOnly barBtnMultiPercent80 As BarButton
	Friend ReadOnly barBtnMultiPercent90 As BarButton
	Friend ReadOnly barBtnMultiPercent100 As BarButton
	Friend ReadOnly barBtnMultiPercentOther As BarButton
	Friend ReadOnly barBtnMultiDisableRecurrence As BarButton
	Friend ReadOnly barBtnMultiDisableReminders As BarButton
	Friend ReadOnly barBtnAddSubtask As BarButton
	Friend ReadOnly barBtnAddMultipleSubtasks As BarButton
	Friend ReadOnly barBtnTaskMarkDone As BarButton
	Friend ReadOnly barBtnTaskMarkUndone As BarButton
	Friend ReadOnly barBtnDeleteTask As BarButton
	Friend ReadOnly barBtnCut As BarButton
	Friend ReadOnly barBtnCopy As BarButton
	Friend ReadOnly barBtnPasteAsSubtask As BarButton
	Friend ReadOnly barBtnTaskMoveUp As BarButton
	Friend ReadOnly barBtnTaskMoveDown As BarButton
	Friend ReadOnly barBtnTaskMoveLeft As BarButton
	Friend ReadOnly barBtnTaskMoveRight As BarButton
	Friend ReadOnly barBtnTaskCopyGUID As BarButton
	Friend ReadOnly barBtnStickyNote As BarButton
	Friend ReadOnly barBtnTaskEmail As BarButton
	Friend ReadOnly barBtnTaskPrintExport As BarButton
	Friend ReadOnly barBtnTimeTracker As BarButton
	Private ReadOnly barMnuTimeTrackerCountdown As BarSubMenu
	Friend ReadOnly barBtnStartTimeTracker5Minutes As BarButton
	Friend ReadOnly barBtnStartTimeTracker10Minutes As BarButton
	Friend ReadOnly barBtnStartTimeTracker15Minutes As BarButton
	Friend ReadOnly barBtnStartTimeTracker20Minutes As BarButton
	Friend ReadOnly barBtnStartTimeTracker30Minutes As BarButton
	Friend ReadOnly barBtnStartTimeTracker40Minutes As BarButton
	Friend ReadOnly barBtnStartTimeTracker45Minutes As BarButton
	Friend ReadOnly barBtnStartTimeTracker50Minutes As BarButton
	Friend ReadOnly barBtnStartTimeTracker60Minutes As BarButton
	Friend ReadOnly barBtnStartTimeTracker90Minutes As BarButton
	Friend ReadOnly barBtnStartTimeTrackerCustom As BarButton
	Friend ReadOnly taskViewMenuAdd As BarButton
	Friend ReadOnly taskViewMenuAddMulti As BarButton
	Friend ReadOnly taskViewMenuPaste As BarButton
	Friend ReadOnly taskViewMenuSelectAll As BarButton
	Friend ReadOnly taskViewMenuSelectDone As BarButton
	Friend ReadOnly taskViewMenuSelectUndone As BarButton
	Friend ReadOnly taskViewMenuCustomize As BarButton
#End Region

	''' <summary>Raised when the calendar button of the pane is clicked.</summary>
	Public Event CalendarButtonClicked As EventHandler
	''' <summary>Raised when the pane has switched to another view, which then wants its tasks.</summary>
	Public Event CategoriesResulted As EventHandler
	''' <summary>Raised when the selected tasks change.</summary>
	Public Event TaskResulted As EventHandler
	''' <summary>Raised when a view option of the calendar changes.</summary>
	Public Event TasksResulted As EventHandler

	Public Sub New()
		MyBase.New()
		Me.SuspendLayout()
		Me._grid = New TaskGrid() With {.Name = "Grid", .Dock = DockStyle.Fill}
		Me._scheduler = New TaskPaneScheduler() With {.Name = "Scheduler", .Dock = DockStyle.Fill, .Visible = False}
		Me._calendarButton = New ToolStripButton("Calendar") With {.Name = "btnCalendar"}
		Me._toolStrip = New ToolStrip(Me._calendarButton) With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
		Me.Controls.Add(Me._grid)
		Me.Controls.Add(Me._scheduler)
		Me.Controls.Add(Me._toolStrip)
		Me.ResumeLayout(False)

		Me.taskMenu = New PopupMenu(Me._components) With {.Name = "taskMenu"}
		Me.taskViewMenu = New PopupMenu(Me._components) With {.Name = "taskViewMenu"}
		Dim menu As DevExpress.XtraBars.BarLinksHolder = Me.taskMenu

		Me.barBtnEditTask = Me.AddButton(menu, "barBtnEditTask", "Edit Task", False)
		Me.barMnuMultiEditTask = Me.AddSubMenu(menu, "barMnuMultiEditTask", "Quick Edit", False)
		Me.barMnuMultiPriority = Me.AddSubMenu(Me.barMnuMultiEditTask, "barMnuMultiPriority", "Priority", False)
		Me.barBtnMultiPriorityIncrease = Me.AddButton(Me.barMnuMultiPriority, "barBtnMultiPriorityIncrease", "Increase", False)
		Me.barBtnMultiPriorityDecrease = Me.AddButton(Me.barMnuMultiPriority, "barBtnMultiPriorityDecrease", "Decrease", False)
		Me.barBtnMultiPriorityNew = Me.AddButton(Me.barMnuMultiPriority, "barBtnMultiPriorityNew", "New...", True)
		Me.barBtnMultiDueDate = Me.AddButton(Me.barMnuMultiEditTask, "barBtnMultiDueDate", "Due Date...", False)
		Me.barBtnMultiStartDate = Me.AddButton(Me.barMnuMultiEditTask, "barBtnMultiStartDate", "Start Date...", False)
		Me.barBtnMultiCompletionDate = Me.AddButton(Me.barMnuMultiEditTask, "barBtnMultiCompletionDate", "Completion Date...", False)
		Me.barBtnMultiHideUntil = Me.AddButton(Me.barMnuMultiEditTask, "barBtnMultiHideUntil", "Hide Until...", False)
		Me.barMnuMultiType = Me.AddSubMenu(Me.barMnuMultiEditTask, "barMnuMultiType", "Type", True)
		Me.barBtnMultiTypeEmpty = Me.AddButton(Me.barMnuMultiType, "barBtnMultiTypeEmpty", "(None)", False)
		Me.barBtnMultiTypeNew = Me.AddButton(Me.barMnuMultiType, "barBtnMultiTypeNew", "New...", True)
		Me.barMnuMultiAssignedTo = Me.AddSubMenu(Me.barMnuMultiEditTask, "barMnuMultiAssignedTo", "Assigned To", False)
		Me.barBtnMultiAssigneeSet = Me.AddButton(Me.barMnuMultiAssignedTo, "barBtnMultiAssigneeSet", "Set...", False)
		Me.barBtnMultiContactNew = Me.AddButton(Me.barMnuMultiAssignedTo, "barBtnMultiContactNew", "New...", True)
		Me.barMnuMultiContext = Me.AddSubMenu(Me.barMnuMultiEditTask, "barMnuMultiContext", "Context", False)
		Me.barBtnMultiContextEmpty = Me.AddButton(Me.barMnuMultiContext, "barBtnMultiContextEmpty", "(None)", False)
		Me.barBtnMultiContextNew = Me.AddButton(Me.barMnuMultiContext, "barBtnMultiContextNew", "New...", True)
		Me.barMnuMultiStatus = Me.AddSubMenu(Me.barMnuMultiEditTask, "barMnuMultiStatus", "Status", False)
		Me.barBtnMultiStatusNew = Me.AddButton(Me.barMnuMultiStatus, "barBtnMultiStatusNew", "New...", True)
		Me.barBtnMultiTimeEstimate = Me.AddButton(Me.barMnuMultiEditTask, "barBtnMultiTimeEstimate", "Time Estimate...", True)
		Me.barBtnMultiTimeSpent = Me.AddButton(Me.barMnuMultiEditTask, "barBtnMultiTimeSpent", "Time Spent...", False)
		Me.barMnuMultiPercent = Me.AddSubMenu(Me.barMnuMultiEditTask, "barMnuMultiPercent", "% Done", False)
		Me.barBtnMultiPercent0 = Me.AddButton(Me.barMnuMultiPercent, "barBtnMultiPercent0", "0%", False)
		Me.barBtnMultiPercent10 = Me.AddButton(Me.barMnuMultiPercent, "barBtnMultiPercent10", "10%", False)
		Me.barBtnMultiPercent20 = Me.AddButton(Me.barMnuMultiPercent, "barBtnMultiPercent20", "20%", False)
		Me.barBtnMultiPercent30 = Me.AddButton(Me.barMnuMultiPercent, "barBtnMultiPercent30", "30%", False)
		Me.barBtnMultiPercent40 = Me.AddButton(Me.barMnuMultiPercent, "barBtnMultiPercent40", "40%", False)
		Me.barBtnMultiPercent50 = Me.AddButton(Me.barMnuMultiPercent, "barBtnMultiPercent50", "50%", False)
		Me.barBtnMultiPercent60 = Me.AddButton(Me.barMnuMultiPercent, "barBtnMultiPercent60", "60%", False)
		Me.barBtnMultiPercent70 = Me.AddButton(Me.barMnuMultiPercent, "barBtnMultiPercent70", "70%", False)
		Me.barBtnMultiPercent80 = Me.AddButton(Me.barMnuMultiPercent, "barBtnMultiPercent80", "80%", False)
		Me.barBtnMultiPercent90 = Me.AddButton(Me.barMnuMultiPercent, "barBtnMultiPercent90", "90%", False)
		Me.barBtnMultiPercent100 = Me.AddButton(Me.barMnuMultiPercent, "barBtnMultiPercent100", "100%", False)
		Me.barBtnMultiPercentOther = Me.AddButton(Me.barMnuMultiPercent, "barBtnMultiPercentOther", "Other...", True)
		Me.barBtnMultiDisableRecurrence = Me.AddButton(Me.barMnuMultiEditTask, "barBtnMultiDisableRecurrence", "Disable Recurrence", True)
		Me.barBtnMultiDisableReminders = Me.AddButton(Me.barMnuMultiEditTask, "barBtnMultiDisableReminders", "Disable Reminders", False)
		Me.barBtnAddSubtask = Me.AddButton(menu, "barBtnAddSubtask", "Add Subtask", True)
		Me.barBtnAddMultipleSubtasks = Me.AddButton(menu, "barBtnAddMultipleSubtasks", "Add Multiple Subtasks...", False)
		Me.barBtnTaskMarkDone = Me.AddButton(menu, "barBtnTaskMarkDone", "Mark Done", True)
		Me.barBtnTaskMarkUndone = Me.AddButton(menu, "barBtnTaskMarkUndone", "Mark Undone", False)
		Me.barBtnDeleteTask = Me.AddButton(menu, "barBtnDeleteTask", "Delete", False)
		Me.barBtnCut = Me.AddButton(menu, "barBtnCut", "Cut", True)
		Me.barBtnCopy = Me.AddButton(menu, "barBtnCopy", "Copy", False)
		Me.barBtnPasteAsSubtask = Me.AddButton(menu, "barBtnPasteAsSubtask", "Paste as Subtask", False)
		Me.barBtnTaskMoveUp = Me.AddButton(menu, "barBtnTaskMoveUp", "Move Up", True)
		Me.barBtnTaskMoveDown = Me.AddButton(menu, "barBtnTaskMoveDown", "Move Down", False)
		Me.barBtnTaskMoveLeft = Me.AddButton(menu, "barBtnTaskMoveLeft", "Move Left", False)
		Me.barBtnTaskMoveRight = Me.AddButton(menu, "barBtnTaskMoveRight", "Move Right", False)
		Me.barBtnTaskCopyGUID = Me.AddButton(menu, "barBtnTaskCopyGUID", "Copy Task ID", True)
		Me.barBtnStickyNote = Me.AddButton(menu, "barBtnStickyNote", "Sticky Note", False)
		Me.barBtnTaskEmail = Me.AddButton(menu, "barBtnTaskEmail", "E-mail Task...", False)
		Me.barBtnTaskPrintExport = Me.AddButton(menu, "barBtnTaskPrintExport", "Print / Export...", False)
		Me.barBtnTimeTracker = Me.AddButton(menu, "barBtnTimeTracker", "Start/Stop Time Tracking", True)
		Me.barMnuTimeTrackerCountdown = Me.AddSubMenu(menu, "barMnuTimeTrackerCountdown", "Start Countdown", False)
		Me.barBtnStartTimeTracker5Minutes = Me.AddButton(Me.barMnuTimeTrackerCountdown, "barBtnStartTimeTracker5Minutes", "5 Minutes", False)
		Me.barBtnStartTimeTracker10Minutes = Me.AddButton(Me.barMnuTimeTrackerCountdown, "barBtnStartTimeTracker10Minutes", "10 Minutes", False)
		Me.barBtnStartTimeTracker15Minutes = Me.AddButton(Me.barMnuTimeTrackerCountdown, "barBtnStartTimeTracker15Minutes", "15 Minutes", False)
		Me.barBtnStartTimeTracker20Minutes = Me.AddButton(Me.barMnuTimeTrackerCountdown, "barBtnStartTimeTracker20Minutes", "20 Minutes", False)
		Me.barBtnStartTimeTracker30Minutes = Me.AddButton(Me.barMnuTimeTrackerCountdown, "barBtnStartTimeTracker30Minutes", "30 Minutes", False)
		Me.barBtnStartTimeTracker40Minutes = Me.AddButton(Me.barMnuTimeTrackerCountdown, "barBtnStartTimeTracker40Minutes", "40 Minutes", False)
		Me.barBtnStartTimeTracker45Minutes = Me.AddButton(Me.barMnuTimeTrackerCountdown, "barBtnStartTimeTracker45Minutes", "45 Minutes", False)
		Me.barBtnStartTimeTracker50Minutes = Me.AddButton(Me.barMnuTimeTrackerCountdown, "barBtnStartTimeTracker50Minutes", "50 Minutes", False)
		Me.barBtnStartTimeTracker60Minutes = Me.AddButton(Me.barMnuTimeTrackerCountdown, "barBtnStartTimeTracker60Minutes", "60 Minutes", False)
		Me.barBtnStartTimeTracker90Minutes = Me.AddButton(Me.barMnuTimeTrackerCountdown, "barBtnStartTimeTracker90Minutes", "90 Minutes", False)
		Me.barBtnStartTimeTrackerCustom = Me.AddButton(Me.barMnuTimeTrackerCountdown, "barBtnStartTimeTrackerCustom", "Custom...", True)

		menu = Me.taskViewMenu
		Me.taskViewMenuAdd = Me.AddButton(menu, "taskViewMenuAdd", "Add Task", False)
		Me.taskViewMenuAddMulti = Me.AddButton(menu, "taskViewMenuAddMulti", "Add Multiple Tasks...", False)
		Me.taskViewMenuPaste = Me.AddButton(menu, "taskViewMenuPaste", "Paste", True)
		Me.taskViewMenuSelectAll = Me.AddButton(menu, "taskViewMenuSelectAll", "Select All", True)
		Me.taskViewMenuSelectDone = Me.AddButton(menu, "taskViewMenuSelectDone", "Select Done Tasks", False)
		Me.taskViewMenuSelectUndone = Me.AddButton(menu, "taskViewMenuSelectUndone", "Select Undone Tasks", False)
		Me.taskViewMenuCustomize = Me.AddButton(menu, "taskViewMenuCustomize", "Customize...", True)

		AddHandler Me._calendarButton.Click, Sub(sender, e) RaiseEvent CalendarButtonClicked(Me, EventArgs.Empty)
		AddHandler Me._grid.SelectedIndexChanged, AddressOf Me.OnSelectionChanged
		AddHandler Me._scheduler.SelectedIndexChanged, AddressOf Me.OnSelectionChanged
		AddHandler Me._grid.MouseUp, AddressOf Me.OnListMouseUp
		AddHandler Me._scheduler.MouseUp, AddressOf Me.OnListMouseUp
		AddHandler Me._grid.MouseDoubleClick, AddressOf Me.OnListDoubleClick
		AddHandler Me._scheduler.MouseDoubleClick, AddressOf Me.OnListDoubleClick
		AddHandler Me._grid.ItemCheck, AddressOf Me.OnGridItemCheck
		AddHandler Me._grid.MouseDown, AddressOf Me.OnGridMouseDown
		AddHandler Me._scheduler.ViewOptions.Changed, Sub(sender, e) RaiseEvent TasksResulted(Me, EventArgs.Empty)
	End Sub

	Private Function AddButton(ByVal holder As DevExpress.XtraBars.BarLinksHolder, ByVal name As String, ByVal caption As String, ByVal beginGroup As Boolean) As BarButton
		Dim button As New BarButton() With {.Name = name, .Caption = caption}
		Me._components.Add(button)
		holder.ItemLinks.Add(button, beginGroup)
		Return button
	End Function

	Private Function AddSubMenu(ByVal holder As DevExpress.XtraBars.BarLinksHolder, ByVal name As String, ByVal caption As String, ByVal beginGroup As Boolean) As BarSubMenu
		Dim subMenu As New BarSubMenu() With {.Name = name, .Caption = caption}
		Me._components.Add(subMenu)
		holder.ItemLinks.Add(subMenu, beginGroup)
		Return subMenu
	End Function

	''' <summary>The list of tasks.</summary>
	Public ReadOnly Property Grid As TaskGrid
		Get
			Return Me._grid
		End Get
	End Property

	''' <summary>The calendar of tasks.</summary>
	Public ReadOnly Property Scheduler As TaskPaneScheduler
		Get
			Return Me._scheduler
		End Get
	End Property

	''' <summary>
	''' The view shown: the list (Grid) or a calendar view. A change is kept in the view settings
	''' (a calendar view also as the last calendar view) and raises <see cref="CategoriesResulted"/>.
	''' </summary>
	Public Property ActiveViewType As TaskPaneViewType
		Get
			Return Me._viewType
		End Get
		Set(ByVal value As TaskPaneViewType)
			Me._viewType = value
			Dim isGrid As Boolean = value = TaskPaneViewType.Grid
			If Not isGrid Then Me._scheduler.ActiveViewType = value
			Me._grid.Visible = isGrid
			Me._scheduler.Visible = Not isGrid
			AppContext.Settings.View.Scheduler.LastViewType = value
			If Not isGrid Then AppContext.Settings.View.Scheduler.LastSchedulerViewType = value
			RaiseEvent CategoriesResulted(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The tasks shown: a list of task records (<see cref="TaskItem2"/>); other entries are skipped,
	''' Nothing empties the pane. The selected tasks stay selected when they are still there.
	''' </summary>
	Public Property DataSource As Object
		Get
			Return Me._dataSource
		End Get
		Set(ByVal value As Object)
			Me._dataSource = value
			Dim tasks As New List(Of TaskItem2)()
			Dim items As IEnumerable = TryCast(value, IEnumerable)
			If items IsNot Nothing Then tasks.AddRange(items.OfType(Of TaskItem2)())
			Dim selectedIds As New HashSet(Of Guid)(Me.GetSelectedTasks().Select(Function(t) t.Guid))
			Me._filling = True
			Try
				Me._grid.Fill(tasks, selectedIds)
				Me._scheduler.Tasks = tasks
			Finally
				Me._filling = False
			End Try
		End Set
	End Property

	''' <summary>Selects the task with the given id in the list and scrolls it into view; False when the pane doesn't show it.</summary>
	Friend Function SelectTask(ByVal taskId As Guid) As Boolean
		Dim row As TaskListItem = Me._grid.Items.OfType(Of TaskListItem)().FirstOrDefault(Function(item) item.Task.Guid = taskId)
		If row Is Nothing Then Return False
		Me._grid.SelectedItems.Clear()
		row.Selected = True
		Me._grid.e()
		Return True
	End Function

	''' <summary>The selected tasks of the view shown.</summary>
	Public Function GetSelectedTasks() As List(Of TaskItem2)
		If Me._viewType = TaskPaneViewType.Grid Then Return Me._grid.GetSelectedTasks()
		Return Me._scheduler.GetSelectedTasks()
	End Function

	''' <summary>The selected tasks of the view shown.</summary>
	Public Function m() As List(Of TaskItem2)
		Return Me.GetSelectedTasks()
	End Function

	Private Sub OnSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
		If Me._filling Then Return
		RaiseEvent TaskResulted(Me, EventArgs.Empty)
	End Sub

	''' <summary>Opens the task menu over a task (selecting it first) and the view menu elsewhere.</summary>
	Private Sub OnListMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
		If e.Button <> MouseButtons.Right Then Return
		Dim list As ListView = DirectCast(sender, ListView)
		Dim hit As ListViewItem = list.GetItemAt(e.X, e.Y)
		Dim onTask As Boolean = hit IsNot Nothing AndAlso TypeOf hit.Tag Is TaskItem2
		If onTask AndAlso Not hit.Selected Then
			list.SelectedItems.Clear()
			hit.Selected = True
		End If
		Dim menu As PopupMenu = If(onTask, Me.taskMenu, Me.taskViewMenu)
		menu.ShowPopup(list.PointToScreen(e.Location))
	End Sub

	''' <summary>A double click on a task edits it.</summary>
	Private Sub OnListDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
		Dim hit As ListViewItem = DirectCast(sender, ListView).GetItemAt(e.X, e.Y)
		If hit Is Nothing OrElse Not TypeOf hit.Tag Is TaskItem2 Then Return
		If Me.barBtnEditTask.Enabled Then Me.barBtnEditTask.PerformClick()
	End Sub

	''' <summary>
	''' A click on a task's check box marks the task done or undone through the task menu's buttons;
	''' the box itself follows the task when the pane is filled again.
	''' </summary>
	Private Sub OnGridItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
		If Me._filling Then Return
		Dim row As ListViewItem = Me._grid.ShownRow(e.Index)
		e.NewValue = e.CurrentValue
		' A double click on a row's text toggles its box too; only a click on the box itself counts.
		If row Is Nothing OrElse Not Me._mouseDownOnCheckBox Then Return
		If Not row.Selected OrElse Me._grid.SelectedItems.Count <> 1 Then
			Me._grid.SelectedItems.Clear()
			row.Selected = True
		End If
		Dim button As BarButton = If(e.CurrentValue = CheckState.Checked, Me.barBtnTaskMarkUndone, Me.barBtnTaskMarkDone)
		' The click runs after the list has finished with the row, as marking the task fills the list anew.
		If button.Enabled Then Me.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
	End Sub

	Private _mouseDownOnCheckBox As Boolean

	''' <summary>Notes whether the mouse went down on a row's check box (its first 20 pixels).</summary>
	Private Sub OnGridMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
		Dim hit As ListViewItem = Me._grid.GetItemAt(e.X, e.Y)
		Me._mouseDownOnCheckBox = e.Clicks = 1 AndAlso hit IsNot Nothing AndAlso e.X < hit.Bounds.Left + 20
	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then Me._components.Dispose()
		MyBase.Dispose(disposing)
	End Sub

	''' <summary>
	''' The list of the pane's tasks: a row per task (<see cref="TaskListItem"/>) with the task's done
	''' check box, name and due date.
	''' </summary>
	Friend Class TaskGrid
		Inherits AttachmentListView

		Public Sub New()
			MyBase.New()
			Me.CheckBoxes = True
			Me.Columns.Add(New BetterListViewColumnHeader("colName", "Task", 300))
			Me.Columns.Add(New BetterListViewColumnHeader("colDueDate", "Due Date", 100))
		End Sub

		''' <summary>The selected rows.</summary>
		Public ReadOnly Property SelectedRows As IEnumerable(Of TaskListItem)
			Get
				Return Me.SelectedItems.OfType(Of TaskListItem)().ToList()
			End Get
		End Property

		''' <summary>The tasks of the selected rows.</summary>
		Public Function GetSelectedTasks() As List(Of TaskItem2)
			Return Me.SelectedRows.Select(Function(row) row.Task).ToList()
		End Function

		''' <summary>The row the list shows at a position.</summary>
		Friend Function ShownRow(ByVal index As Integer) As ListViewItem
			Dim shown As ListView.ListViewItemCollection = DirectCast(Me, ListView).Items
			If index < 0 OrElse index >= shown.Count Then Return Nothing
			Return shown(index)
		End Function

		''' <summary>Shows a row per task; the rows of the given ids are selected.</summary>
		Public Sub Fill(ByVal tasks As IEnumerable(Of TaskItem2), ByVal selectedIds As ICollection(Of Guid))
			Me.BeginUpdate()
			Try
				Me.Items.Clear()
				For Each task As TaskItem2 In tasks
					Dim row As New TaskListItem(task)
					Me.Items.Add(row)
					If selectedIds.Contains(task.Guid) Then row.Selected = True
				Next
			Finally
				Me.EndUpdate()
			End Try
		End Sub

		''' <summary>Scrolls the focused row, or else the first selected one, into view.</summary>
		Public Sub e()
			Dim row As ListViewItem = If(Me.FocusedItem IsNot Nothing AndAlso Me.FocusedItem.Selected, Me.FocusedItem, If(Me.SelectedItems.Count > 0, Me.SelectedItems(0), Nothing))
			If row IsNot Nothing AndAlso row.ListView Is Me Then row.EnsureVisible()
		End Sub

		''' <summary>Widens the task name column to the room the pane leaves beside the other columns.</summary>
		Public Sub AdjustTaskPaneLayout()
			If Me.Columns.Count < 2 Then Return
			Dim others As Integer = 0
			For i As Integer = 1 To Me.Columns.Count - 1
				others += Me.Columns(i).Width
			Next
			Me.Columns(0).Width = Math.Max(80, Me.ClientSize.Width - others - SystemInformation.VerticalScrollBarWidth)
		End Sub

	End Class

End Class
