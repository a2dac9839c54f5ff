Imports DevExpress.XtraBars
Imports VistaDB.Provider

''' <summary>
''' The handlers of the task actions (InitializeTaskMenus): adding tasks and subtasks (one or
''' several, also from the tray), editing, deleting, marking done, moving, copying the id,
''' printing, e-mailing, sticky notes, time tracking and the quick edits of the selected tasks
''' (priority, dates, hide-until, type, assignees, context, times, percent done, status,
''' recurrence and reminders). Each change of tasks is one step of the undo list.
''' </summary>
Partial Friend Class MainForm
	Inherits FormBase

	''' <summary>The items the quick-edit sub-menus list for the values of a list (made once per sub-menu and value).</summary>
	Private ReadOnly _quickEditItems As New Dictionary(Of BarSubItem, Dictionary(Of Guid, BarItem))()

	''' <summary>The task whose time is being tracked, and since when; Nothing when none is.</summary>
	Private _trackedTaskId As Guid?
	Private _trackingStart As Date
	''' <summary>When the countdown of the time tracking ends; Nothing without a countdown.</summary>
	Private _countdownEnd As Date?
	Private WithEvents _trackingTimer As Timer

#Region " Selected tasks "

	''' <summary>The selected tasks as stored now (the rows of the list may be older).</summary>
	Private Function SelectedTaskRecords() As List(Of TaskItem2)
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return New List(Of TaskItem2)()
		Dim ids As List(Of Guid) = Me.uiTaskPane.GetSelectedTasks().Select(Function(task As TaskItem2) task.Guid).ToList()
		Return DataModels.ModelTasks.FindByIds(ids).Where(Function(task As TaskItem2) task IsNot Nothing).ToList()
	End Function

	''' <summary>
	''' Changes each selected task as the action says and stores them as one step of the undo
	''' list named by the description; the window follows.
	''' </summary>
	Private Sub ChangeSelectedTasks(ByVal description As String, ByVal change As Action(Of TaskItem2))
		Dim tasks As List(Of TaskItem2) = Me.SelectedTaskRecords()
		If tasks.Count = 0 Then Return
		For Each task As TaskItem2 In tasks
			change(task)
		Next
		Me.StoreTasks(description, tasks)
	End Sub

	''' <summary>Stores the tasks as one step of the undo list and lets the window follow.</summary>
	Private Sub StoreTasks(ByVal description As String, ByVal tasks As List(Of TaskItem2))
		If tasks.Count = 0 Then Return
		Dim operation As New ModelOperation(Sub() DataModels.ModelTasks.ApplyToItems(tasks, TaskStateFlags.None))
		operation.a(Function() description)
		DataModels.ModelManager.Run(operation)
		Me.ShowTaskChanges()
	End Sub

	''' <summary>Shows the tasks again after a change, with the menus following.</summary>
	Private Sub ShowTaskChanges()
		Me.RefreshContent()
		Me.UpdateTaskMenuState(True, Nothing, Nothing)
		Me.UpdateUndoRedoMenu()
	End Sub

	''' <summary>The id in the tag of the clicked item (a BarItemTag or a Guid); Nothing when it has none.</summary>
	Private Shared Function ClickedItemId(ByVal sender As Object) As Guid?
		Dim item As BarItem = TryCast(sender, BarItem)
		If item Is Nothing Then Return Nothing
		If TypeOf item.Tag Is BarItemTag Then Return DirectCast(item.Tag, BarItemTag).Id
		If TypeOf item.Tag Is Guid Then Return DirectCast(item.Tag, Guid)
		Return Nothing
	End Function

	''' <summary>Asks for a name; Nothing when the user cancels or types none.</summary>
	Private Shared Function AskName(ByVal prompt As String, ByVal title As String) As String
		Dim name As String = Microsoft.VisualBasic.Interaction.InputBox(prompt, title, String.Empty)
		If String.IsNullOrWhiteSpace(name) Then Return Nothing
		Return name.Trim()
	End Function

#End Region

#Region " Adding "

	''' <summary>Adds a task to the selected to-do list (the quick add dialog).</summary>
	Private Sub OnAddTaskClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddTasks(New QuickAddDialog(Me), False, Nothing)
	End Sub

	''' <summary>Adds a subtask to the selected task.</summary>
	Private Sub OnAddSubtaskClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim parent As TaskItem2 = Me.SelectedTaskRecords().FirstOrDefault()
		If parent Is Nothing Then Return
		Me.AddTasks(New QuickAddDialog(Me), False, parent)
	End Sub

	''' <summary>Adds several tasks, one per line, to the selected to-do list.</summary>
	Private Sub OnAddMultipleTasksClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddTasks(New TaskBatchForm() With {.Mode = TaskBatchForm.Modes.Tasks}, False, Nothing)
	End Sub

	''' <summary>Adds several subtasks, one per line, to the selected task.</summary>
	Private Sub OnAddMultipleSubtasksClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim parent As TaskItem2 = Me.SelectedTaskRecords().FirstOrDefault()
		If parent Is Nothing Then Return
		Me.AddTasks(New TaskBatchForm() With {.Mode = TaskBatchForm.Modes.Subtasks}, False, parent)
	End Sub

	''' <summary>Adds a task from outside the window (the tray): to the list set for such tasks.</summary>
	Private Sub OnAddTaskGlobalClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddTasks(New QuickAddDialog(Me), True, Nothing)
	End Sub

	''' <summary>Adds several tasks from outside the window (the tray): to the list set for such tasks.</summary>
	Private Sub OnAddMultipleTasksGlobalClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddTasks(New TaskBatchForm() With {.Mode = TaskBatchForm.Modes.Tasks}, True, Nothing)
	End Sub

	''' <summary>
	''' Shows the add dialog (which adds the tasks itself: TaskBatchForm.AddItems) for the selected
	''' list, or for the list set for tasks added from outside; its header link picks another list
	''' (ToDoListSelectionForm). With a parent the tasks added become its last subtasks.
	''' </summary>
	Private Sub AddTasks(ByVal dialog As TaskBatchForm, ByVal viaGlobalMenu As Boolean, ByVal parent As TaskItem2)
		If Not DataAccess.DbManager.IsRepositoryOpen Then
			dialog.Dispose()
			MessageService.a(Me).ShowExclamation("No database is open.", Nothing)
			Return
		End If
		If DataModels.ModelTree.ToDoListCount() = 0 Then
			dialog.Dispose()
			MessageService.a(Me).ShowExclamation("There is no to-do list to add tasks to.", Nothing)
			Return
		End If

		Dim before As HashSet(Of Guid) = Nothing
		If parent IsNot Nothing Then before = New HashSet(Of Guid)(DataModels.ModelTasks.Find().Select(Function(task As TaskItem2) task.Guid))
		dialog.ItemAddingItemViaGlobalHotkeyOrGlobalMenu = viaGlobalMenu
		If parent IsNot Nothing Then
			dialog.ItemTreeGuid = parent.TreeGuid
		ElseIf Not viaGlobalMenu Then
			dialog.ItemTreeGuid = Me.TargetToDoList()
		End If

		Dim quickAdd As QuickAddDialog = TryCast(dialog, QuickAddDialog)
		If quickAdd IsNot Nothing Then
			quickAdd.a()
		Else
			Using dialog
				If Me.Visible Then dialog.ShowDialog(Me) Else dialog.ShowDialog()
			End Using
		End If

		If parent IsNot Nothing Then
			Dim added As List(Of TaskItem2) = DataModels.ModelTasks.Find().Where(Function(task As TaskItem2) Not before.Contains(task.Guid)).OrderBy(Function(task As TaskItem2) task.Position).ToList()
			For Each task As TaskItem2 In added
				task.ParentGuid = parent.Guid
				task.Position = Integer.MaxValue
			Next
			If added.Count > 0 Then
				Me.StoreTasks("Add subtasks", added)
				Return
			End If
		End If
		Me.ShowTaskChanges()
	End Sub

#End Region

#Region " Editing, deleting "

	''' <summary>Edits the selected task in the task editor (the first one when several are selected).</summary>
	Private Sub OnEditTaskClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim task As TaskItem2 = Me.SelectedTaskRecords().FirstOrDefault()
		If task Is Nothing Then Return
		Me.ShowTaskEditor(task)
		Me.ShowTaskChanges()
	End Sub

	''' <summary>Moves the selected tasks (with their subtasks) to the trash.</summary>
	Private Sub OnDeleteTaskClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.DeleteSelectedTasks(False)
	End Sub

	''' <summary>Deletes the selected tasks (with their subtasks) for good.</summary>
	Private Sub OnDeleteTaskPermanentlyClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.DeleteSelectedTasks(True)
	End Sub

	''' <summary>
	''' After the user agrees, moves the selected tasks and their subtasks to the trash (keeping
	''' their links, so the trash can give them back) or deletes them for good; their sticky notes close.
	''' </summary>
	Private Sub DeleteSelectedTasks(ByVal permanently As Boolean)
		Dim selected As List(Of TaskItem2) = Me.SelectedTaskRecords()
		If selected.Count = 0 Then Return
		Dim count As String = selected.Count.ToString(Globalization.CultureInfo.CurrentCulture)
		Dim question As String = If(permanently, "Delete the " & count & " selected task(s) and their subtasks for good?", "Move the " & count & " selected task(s) and their subtasks to the trash?")
		If MessageBoxHelper.Show(Me, question, Tellenia.Stdlw.eMyMsgboxTypes.YesNo, Tellenia.Stdlw.eMyMsgboxIcons.QuestionIcon, Tellenia.eConfirmations.None, Nothing, False) <> Tellenia.Stdlw.eMyMsgboxResults.Yes Then Return
		Dim tasks As List(Of TaskItem2) = Me.TaskWithSubtasks(selected)
		For Each task As TaskItem2 In tasks
			If permanently Then task.IsDeleted = True Else task.IsTrashed = True
		Next
		DataModels.ModelTasks.CloseStickyNotes(tasks.Select(Function(task As TaskItem2) task.Guid))
		Me.StoreTasks(If(permanently, "Delete tasks", "Move tasks to the trash"), tasks)
	End Sub

	''' <summary>Copies the ids of the selected tasks to the clipboard, one per line.</summary>
	Private Sub OnCopyTaskGuidClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim ids As List(Of String) = Me.uiTaskPane.GetSelectedTasks().Select(Function(task As TaskItem2) task.Guid.ToString()).ToList()
		If ids.Count = 0 Then Return
		Try
			Clipboard.SetText(String.Join(Environment.NewLine, ids))
		Catch ex As Runtime.InteropServices.ExternalException
			Logger.Warn("The clipboard is in use", ex)
		End Try
	End Sub

	''' <summary>Opens the options, where the columns and the look of the task list are set.</summary>
	Private Sub OnCustomizeTaskViewClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.fileMenuOptionsDialogClick(sender, e)
	End Sub

#End Region

#Region " Done, undone "

	''' <summary>Marks the selected tasks done (a recurring task gets its next due date instead).</summary>
	Private Sub OnSetTaskDoneClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SetSelectedTasksDone(True)
	End Sub

	''' <summary>Marks the selected tasks not done.</summary>
	Private Sub OnSetTaskUndoneClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SetSelectedTasksDone(False)
	End Sub

	''' <summary>Marks the selected tasks done when one of them is not done yet, otherwise not done.</summary>
	Private Sub OnToggleTaskDoneClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SetSelectedTasksDone(Me.SelectedTaskRecords().Any(Function(task As TaskItem2) Not task.Done))
	End Sub

	''' <summary>
	''' Marks the selected tasks done or not done, with the completion date and the status the
	''' database sets for checked or unchecked tasks. A recurring task marked done stays open with
	''' its next occurrence (RecurrencePresenter.NextOccurrence) as due date, its start date moved
	''' as far; once its recurrence has ended it is done. The options say what the sticky notes of
	''' tasks done do.
	''' </summary>
	Private Sub SetSelectedTasksDone(ByVal done As Boolean)
		Dim tasks As List(Of TaskItem2) = Me.SelectedTaskRecords()
		If tasks.Count = 0 Then Return
		Dim status As Guid? = DataModels.ModelSettings.Get(DataModels.ModelStatuses, If(done, SettingsEntity.ColumnIndex.CheckedStatusGuid2, SettingsEntity.ColumnIndex.UncheckedStatusGuid2), False)
		Dim presenter As New RecurrencePresenter()
		Dim now As Date = Date.Now
		Dim changed As New List(Of TaskItem2)()
		Dim recurrences As New List(Of RecurrenceEntity)()
		Dim doneIds As New List(Of Guid)()

		For Each task As TaskItem2 In tasks
			If task.Done = done Then Continue For
			If done Then
				Dim recurrence As RecurrenceEntity = Me.ActiveRecurrence(task.Guid)
				If recurrence IsNot Nothing Then
					' After the later of now and the due date; a due date with no time of day stands for its whole day.
					Dim dueBy As Date? = If(task.DueDate.HasValue AndAlso task.DueDate.Value.TimeOfDay = TimeSpan.Zero, task.DueDate.Value.AddDays(1).AddTicks(-1), task.DueDate)
					Dim nextDate As Date? = presenter.NextOccurrence(recurrence, If(dueBy.HasValue AndAlso dueBy.Value > now, dueBy.Value, now))
					If nextDate.HasValue Then
						If task.DueDate.HasValue AndAlso task.StartDate.HasValue Then task.StartDate = task.StartDate.Value.Add(nextDate.Value - task.DueDate.Value)
						task.DueDate = nextDate
						task.PercentDone = 0
						recurrence.SetPropertyValue(RecurrenceTable.RecurrenceColumns.LastOccurrenceDate)
						recurrence.SetField(RecurrenceTable.RecurrenceColumns.LastOccurrenceDate, now)
						recurrences.Add(recurrence)
						changed.Add(task)
						Continue For
					End If
				End If
				task.Done = True
				task.CompletionDate = now
				doneIds.Add(task.Guid)
			Else
				task.Done = False
				task.CompletionDate = Nothing
			End If
			If status.HasValue Then task.StatusGuid = status.Value
			changed.Add(task)
		Next
		If changed.Count = 0 Then Return

		Dim operation As New ModelOperation(Sub()
												DataModels.ModelTasks.ApplyToItems(changed, TaskStateFlags.None)
												If recurrences.Count > 0 Then DataModels.ModelRecurrences.ApplyToItems(recurrences, TaskStateFlags.None)
											End Sub)
		operation.a(Function() If(done, "Mark tasks done", "Mark tasks not done"))
		DataModels.ModelManager.Run(operation)
		If doneIds.Count > 0 Then DataModels.ModelTasks.ApplyStickyNotesDone(doneIds)
		Me.ShowTaskChanges()
	End Sub

	''' <summary>The recurrence of the task (not in the trash); Nothing when the task does not recur.</summary>
	Private Function ActiveRecurrence(ByVal taskGuid As Guid) As RecurrenceEntity
		Return DataModels.ModelRecurrences.OfTask(taskGuid)
	End Function

#End Region

#Region " Moving "

	''' <summary>Moves the selected tasks one place up among their siblings.</summary>
	Private Sub OnMoveTaskUpClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.MoveSelectedTasks(Sub(ids As List(Of Guid)) DataModels.ModelTasks.MoveTasks(ids, False))
	End Sub

	''' <summary>Moves the selected tasks one place down among their siblings.</summary>
	Private Sub OnMoveTaskDownClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.MoveSelectedTasks(Sub(ids As List(Of Guid)) DataModels.ModelTasks.MoveTasks(ids, True))
	End Sub

	''' <summary>Makes the selected subtasks siblings of their parents (outdent).</summary>
	Private Sub OnMoveTaskLeftClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.MoveSelectedTasks(Sub(ids As List(Of Guid)) DataModels.ModelTasks.OutdentTasks(ids))
	End Sub

	''' <summary>Makes the selected tasks subtasks of the task above them (indent).</summary>
	Private Sub OnMoveTaskRightClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.MoveSelectedTasks(Sub(ids As List(Of Guid)) DataModels.ModelTasks.IndentTasks(ids))
	End Sub

	''' <summary>Runs a move of the task model (one undo step) on the selected tasks; they stay selected.</summary>
	Private Sub MoveSelectedTasks(ByVal move As Action(Of List(Of Guid)))
		Dim ids As List(Of Guid) = Me.uiTaskPane.GetSelectedTasks().Select(Function(task As TaskItem2) task.Guid).ToList()
		If ids.Count = 0 Then Return
		move(ids)
		Me.ShowTaskChanges()
		Me.RefreshMoveMenu()
	End Sub

#End Region

#Region " Print, e-mail "

	''' <summary>Prints or exports the selected tasks (with their subtasks) as an HTML page or a CSV file.</summary>
	Private Sub OnPrintTaskClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim tasks As List(Of TaskItem2) = Me.SelectedTaskRecords()
		If tasks.Count = 0 Then Return
		Dim options As ExportOptions = Me.NewExportOptions()
		options.a = tasks.Where(Function(task As TaskItem2) task.TreeGuid.HasValue).Select(Function(task As TaskItem2) task.TreeGuid.Value).Distinct().ToList()
		options.c = tasks.Select(Function(task As TaskItem2) task.Guid).ToList()
		options.d = True
		options.aa = True
		Me.RunExport(options, "Print or export the selected tasks")
	End Sub

	''' <summary>
	''' E-mails the selected task: once an account is set up (PromptEmailSetup, EmailAccountDialog),
	''' to the address the user types, with the task's fields and notes as text and its
	''' attachments, through the account's server (TaskColumnFormatter.SendMail).
	''' </summary>
	Private Sub OnMailTaskClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim task As TaskItem2 = Me.SelectedTaskRecords().FirstOrDefault()
		If task Is Nothing Then Return
		If Not DataModels.ModelTasks.PromptEmailSetup(Me, False, True) Then Return

		Dim mail As MailSettings = AppContext.Settings.o
		Dim recipient As String = Microsoft.VisualBasic.Interaction.InputBox("Send the task to (e-mail address):", "E-mail task", mail.am.EmailAddress)
		If String.IsNullOrWhiteSpace(recipient) Then Return
		recipient = recipient.Trim()
		If Not EmailUtil.m(recipient) Then
			MessageService.a(Me).ShowExclamation("This is not an e-mail address: " & recipient, Nothing)
			Return
		End If

		Dim body As String = DataModels.ModelTasks.BuildColumnsSummary(task, True, False)
		If task.Note.IsComplete AndAlso Not String.IsNullOrEmpty(task.Note.Text) Then body &= Environment.NewLine & Environment.NewLine & task.Note.Text
		Dim server As MailServer = mail.an
		' The mail stand-in of this machine runs only while the program does: asking for its address
		' starts it again, on the port it used before, for an account set up in an earlier run.
		Dim offered As Uri = ServerConnection.MailServer
		ListRefresher.DoWaitCursor(False)
		Dim sent As Boolean
		Try
			sent = DataModels.ModelTasks.SendMail(Me, New List(Of NamedString) From {New NamedString(recipient)}, mail.am.EmailAddress, mail.am.DisplayName, task.Name, body, Nothing, False,
												  server.Server, server.Port, server.RequiresAuthentication, server.Password, server.UserName, server.EnableSsl, Nothing, False, task.Guid)
		Finally
			ListRefresher.DoNormalCursor()
		End Try
		If sent Then MessageService.a(Me).a("The task was sent to " & recipient & ".", Nothing)
	End Sub

#End Region

#Region " Sticky notes "

	''' <summary>Opens a sticky note for each selected task.</summary>
	Private Sub OnStickyNoteCreateClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		For Each task As TaskItem2 In Me.SelectedTaskRecords()
			DataModels.ModelTasks.CreateStickyNote(task)
		Next
		Me.UpdateTaskMenuState(True, Nothing, Nothing)
	End Sub

	''' <summary>Closes the sticky notes of the selected tasks.</summary>
	Private Sub OnStickyNoteCloseClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		DataModels.ModelTasks.CloseStickyNotes(Me.uiTaskPane.GetSelectedTasks().Select(Function(task As TaskItem2) task.Guid))
		Me.UpdateTaskMenuState(True, Nothing, Nothing)
	End Sub

	''' <summary>Closes every sticky note.</summary>
	Private Sub OnStickyNoteCloseAllClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		DataModels.ModelTasks.CloseAllStickyNotes()
		Me.UpdateTaskMenuState(True, Nothing, Nothing)
	End Sub

	''' <summary>Hides every sticky note.</summary>
	Private Sub OnStickyNoteHideAllClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		DataModels.ModelTasks.SetStickyNotesVisible(False)
	End Sub

	''' <summary>Shows every hidden sticky note again.</summary>
	Private Sub OnStickyNoteShowAllClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		DataModels.ModelTasks.SetStickyNotesVisible(True)
	End Sub

	''' <summary>Keeps every sticky note above the other windows.</summary>
	Private Sub OnStickyNoteAlwaysOnTopClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		DataModels.ModelTasks.SetStickyNotesTopMost(True)
	End Sub

	''' <summary>Lets every sticky note go behind other windows.</summary>
	Private Sub OnStickyNoteNotAlwaysOnTopClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		DataModels.ModelTasks.SetStickyNotesTopMost(False)
	End Sub

#End Region

#Region " Time tracking "

	''' <summary>
	''' Starts tracking the time spent on the selected task, or stops the tracking under way: the
	''' time tracked is added to the task's time spent.
	''' </summary>
	Private Sub OnTimeTrackingClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me._trackedTaskId.HasValue Then
			Me.StopTimeTracking()
		Else
			Me.StartTimeTracking(Nothing)
		End If
	End Sub

	''' <summary>
	''' Tracks the time of the selected task for a set time: the minutes the clicked item names
	''' (5 to 90), or a time the user sets for the custom item. When it has run out, the tracking
	''' stops and the user is told.
	''' </summary>
	Private Sub OnTimeTrackingCountdownClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim length As TimeSpan
		Dim item As BarItem = TryCast(sender, BarItem)
		Dim match As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(If(item IsNot Nothing, item.Name, String.Empty), "(\d+)Minutes$")
		If match.Success Then
			length = TimeSpan.FromMinutes(Integer.Parse(match.Groups(1).Value, Globalization.CultureInfo.InvariantCulture))
		Else
			Using dialog As New TimeSpanDialog()
				If dialog.ShowForAmount(Tellenia.eEditors_SelectTimeAmount_Types.Delta, Me) <> DialogResult.OK Then Return
				length = dialog.Value
			End Using
		End If
		If length <= TimeSpan.Zero Then Return
		If Me._trackedTaskId.HasValue Then Me.StopTimeTracking()
		Me.StartTimeTracking(length)
	End Sub

	''' <summary>Starts tracking the selected task's time, with a countdown when a length is given.</summary>
	Private Sub StartTimeTracking(ByVal length As TimeSpan?)
		Dim task As TaskItem2 = Me.SelectedTaskRecords().FirstOrDefault()
		If task Is Nothing Then Return
		Me._trackedTaskId = task.Guid
		Me._trackingStart = Date.Now
		Me._countdownEnd = If(length.HasValue, Me._trackingStart.Add(length.Value), New Date?())
		If Me._trackingTimer Is Nothing Then Me._trackingTimer = New Timer() With {.Interval = 1000}
		Me._trackingTimer.Start()
		Me.ActionsTaskMenu(eTasksMenuAction.StartOrStopTimeTrackingTask).Checked = True
	End Sub

	''' <summary>Stops the tracking and adds the time tracked to the task's time spent.</summary>
	Private Sub StopTimeTracking()
		If Me._trackingTimer IsNot Nothing Then Me._trackingTimer.Stop()
		Dim taskId As Guid? = Me._trackedTaskId
		Me._trackedTaskId = Nothing
		Me._countdownEnd = Nothing
		Me.ActionsTaskMenu(eTasksMenuAction.StartOrStopTimeTrackingTask).Checked = False
		If Not taskId.HasValue OrElse Not DataAccess.DbManager.IsRepositoryOpen Then Return
		Dim task As TaskItem2 = DataModels.ModelTasks.FindById(taskId.Value)
		If task Is Nothing Then Return
		Dim tracked As TimeSpan = Date.Now - Me._trackingStart
		' Whole seconds only.
		task.TimeSpent = task.TimeSpent.Add(TimeSpan.FromSeconds(Math.Floor(tracked.TotalSeconds)))
		Me.StoreTasks("Track time", New List(Of TaskItem2) From {task})
	End Sub

	''' <summary>Ends the countdown once its time has run out.</summary>
	Private Sub OnTrackingTimerTick(ByVal sender As Object, ByVal e As EventArgs) Handles _trackingTimer.Tick
		If Not Me._countdownEnd.HasValue OrElse Date.Now < Me._countdownEnd.Value Then Return
		Dim task As TaskItem2 = If(Me._trackedTaskId.HasValue AndAlso DataAccess.DbManager.IsRepositoryOpen, DataModels.ModelTasks.FindById(Me._trackedTaskId.Value), Nothing)
		Me.StopTimeTracking()
		MessageService.a(Me).a("The time for """ & If(task IsNot Nothing, task.Name, String.Empty) & """ is up.", Nothing)
	End Sub

#End Region

#Region " Quick edit: lists of values "

	''' <summary>
	''' Fills an opening quick-edit sub-menu with an item per value of the list (before its fixed
	''' items), each registered on the entry whose handler sets that value.
	''' </summary>
	Private Sub FillQuickEditMenu(Of T As EntityBase)(ByVal sender As Object, ByVal values As IEnumerable(Of T), ByVal name As Func(Of T, String), ByVal entry As eTasksMenuAction, ByVal checked As Func(Of Guid, Boolean))
		Dim menu As BarSubItem = TryCast(sender, BarSubItem)
		If menu Is Nothing OrElse Not DataAccess.DbManager.IsRepositoryOpen Then Return
		Dim items As Dictionary(Of Guid, BarItem) = Nothing
		If Not Me._quickEditItems.TryGetValue(menu, items) Then
			items = New Dictionary(Of Guid, BarItem)()
			Me._quickEditItems.Add(menu, items)
		End If
		For Each link As BarItemLink In menu.ItemLinks.ToList()
			If items.ContainsValue(link.Item) Then menu.ItemLinks.Remove(link)
		Next
		Dim index As Integer = 0
		For Each value As T In values
			Dim item As BarItem = Nothing
			If Not items.TryGetValue(value.Guid, item) Then
				If checked Is Nothing Then
					item = New BarButton() With {.Tag = New BarItemTag(New Guid?(value.Guid))}
				Else
					item = New BarCheckItem() With {.Tag = New BarItemTag(New Guid?(value.Guid))}
				End If
				items.Add(value.Guid, item)
				Me.ActionsTaskMenu(entry).RegisterControl(item)
			End If
			item.Caption = name(value)
			If checked IsNot Nothing Then DirectCast(item, BarCheckItem).Checked = checked(value.Guid)
			menu.ItemLinks.Insert(index, item)
			index += 1
		Next
	End Sub

	''' <summary>Asks for the name of a new value, adds it to the list (one undo step with the tasks) and gives it to the selected tasks.</summary>
	Private Sub AddQuickEditValue(Of T As EntityBase)(ByVal title As String, ByVal model As RecordStore(Of T), ByVal apply As Action(Of TaskItem2, Guid))
		If Me.SelectedTaskRecords().Count = 0 Then Return
		Dim name As String = AskName("Name:", title)
		If name Is Nothing Then Return
		Dim value As T = model.DbTable.CreateItem()
		CObj(value).Name = name
		Dim tasks As List(Of TaskItem2) = Me.SelectedTaskRecords()
		For Each task As TaskItem2 In tasks
			apply(task, value.Guid)
		Next
		Dim operation As New ModelOperation(Sub()
												model.ApplyToItem(value, TaskStateFlags.None)
												DataModels.ModelTasks.ApplyToItems(tasks, TaskStateFlags.None)
											End Sub)
		operation.a(Function() title)
		DataModels.ModelManager.Run(operation)
		Me.ShowTaskChanges()
	End Sub

	''' <summary>The priority sub-menu opens: the priorities, lowest first.</summary>
	Private Sub OnPriorityMenuOpening(ByVal sender As Object, ByVal e As EventArgs)
		Me.FillQuickEditMenu(Of PriorityInfo)(sender, DataModels.ModelPriorities.a(), Function(item As PriorityInfo) item.Name, eTasksMenuAction.QEPriorityItem, Nothing)
	End Sub

	''' <summary>Gives the selected tasks the clicked priority.</summary>
	Private Sub OnPriorityItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim id As Guid? = ClickedItemId(sender)
		If Not id.HasValue Then Return
		Me.ChangeSelectedTasks("Set priority", Sub(task As TaskItem2) task.PriorityGuid = id.Value)
	End Sub

	''' <summary>Raises the selected tasks' priority one step.</summary>
	Private Sub OnPriorityIncreaseClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.StepPriority(1)
	End Sub

	''' <summary>Lowers the selected tasks' priority one step.</summary>
	Private Sub OnPriorityDecreaseClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.StepPriority(-1)
	End Sub

	''' <summary>Moves each selected task's priority the given steps in the priorities' order (lowest first), within the ends.</summary>
	Private Sub StepPriority(ByVal steps As Integer)
		Dim priorities As List(Of Guid) = DataModels.ModelPriorities.a().Select(Function(item As PriorityInfo) item.Guid).ToList()
		If priorities.Count = 0 Then Return
		Me.ChangeSelectedTasks(If(steps > 0, "Raise priority", "Lower priority"),
							   Sub(task As TaskItem2)
								   Dim index As Integer = priorities.IndexOf(task.PriorityGuid)
								   If index < 0 Then index = priorities.Count \ 2
								   task.PriorityGuid = priorities(Math.Max(0, Math.Min(priorities.Count - 1, index + steps)))
							   End Sub)
	End Sub

	''' <summary>Adds a priority and gives it to the selected tasks.</summary>
	Private Sub OnPriorityNewClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddQuickEditValue(Of PriorityInfo)("New priority", DataModels.ModelPriorities, Sub(task As TaskItem2, id As Guid) task.PriorityGuid = id)
	End Sub

	''' <summary>The type sub-menu opens: the types, and the item for no type.</summary>
	Private Sub OnTypeMenuOpening(ByVal sender As Object, ByVal e As EventArgs)
		Me.ActionsTaskMenu(eTasksMenuAction.QETypeItem).RegisterControl(Me.barBtnMultiTypeEmpty)
		Me.ActionsTaskMenu(eTasksMenuAction.QETypeItem).RegisterControl(Me.uiTaskPane.barBtnMultiTypeEmpty)
		Me.FillQuickEditMenu(Of TypeInfo)(sender, DataModels.ModelTypes.a(), Function(item As TypeInfo) item.Name, eTasksMenuAction.QETypeItem, Nothing)
	End Sub

	''' <summary>Gives the selected tasks the clicked type (none for the empty item).</summary>
	Private Sub OnTypeItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim id As Guid? = ClickedItemId(sender)
		Me.ChangeSelectedTasks("Set type", Sub(task As TaskItem2) task.TypeGuid = id)
	End Sub

	''' <summary>Adds a type and gives it to the selected tasks.</summary>
	Private Sub OnTypeNewClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddQuickEditValue(Of TypeInfo)("New type", DataModels.ModelTypes, Sub(task As TaskItem2, id As Guid) task.TypeGuid = id)
	End Sub

	''' <summary>The context sub-menu opens: the contexts, and the item for no context.</summary>
	Private Sub OnContextSubmenuOpening(ByVal sender As Object, ByVal e As EventArgs)
		Me.ActionsTaskMenu(eTasksMenuAction.QEContextItem).RegisterControl(Me.barBtnMultiContextEmpty)
		Me.ActionsTaskMenu(eTasksMenuAction.QEContextItem).RegisterControl(Me.uiTaskPane.barBtnMultiContextEmpty)
		Me.FillQuickEditMenu(Of ContextInfo)(sender, DataModels.ModelContexts.a(), Function(item As ContextInfo) item.Name, eTasksMenuAction.QEContextItem, Nothing)
	End Sub

	''' <summary>Gives the selected tasks the clicked context (none for the empty item).</summary>
	Private Sub OnContextItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim id As Guid? = ClickedItemId(sender)
		Me.ChangeSelectedTasks("Set context", Sub(task As TaskItem2) task.ContextGuid = id)
	End Sub

	''' <summary>Adds a context and gives it to the selected tasks.</summary>
	Private Sub OnContextNewClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddQuickEditValue(Of ContextInfo)("New context", DataModels.ModelContexts, Sub(task As TaskItem2, id As Guid) task.ContextGuid = id)
	End Sub

	''' <summary>The status sub-menu opens: the statuses.</summary>
	Private Sub OnStatusMenuOpening(ByVal sender As Object, ByVal e As EventArgs)
		Me.FillQuickEditMenu(Of StatusInfo)(sender, DataModels.ModelStatuses.a(), Function(item As StatusInfo) item.Name, eTasksMenuAction.QEStatusItem, Nothing)
	End Sub

	''' <summary>Gives the selected tasks the clicked status.</summary>
	Private Sub OnStatusItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim id As Guid? = ClickedItemId(sender)
		If Not id.HasValue Then Return
		Me.ChangeSelectedTasks("Set status", Sub(task As TaskItem2) task.StatusGuid = id.Value)
	End Sub

	''' <summary>Adds a status and gives it to the selected tasks.</summary>
	Private Sub OnStatusNewClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddQuickEditValue(Of StatusInfo)("New status", DataModels.ModelStatuses, Sub(task As TaskItem2, id As Guid) task.StatusGuid = id)
	End Sub

#End Region

#Region " Quick edit: assignees "

	''' <summary>The assignee sub-menu opens: the contacts, checked when every selected task is assigned to them.</summary>
	Private Sub OnAssignedToMenuOpening(ByVal sender As Object, ByVal e As EventArgs)
		Dim tasks As List(Of TaskItem2) = Me.uiTaskPane.GetSelectedTasks()
		Dim assigned As New List(Of HashSet(Of Guid))()
		For Each task As TaskItem2 In tasks
			assigned.Add(New HashSet(Of Guid)(DataModels.ModelTasksContacts.a(task.Guid).Select(Function(contact As ContactInfo) contact.Guid)))
		Next
		Me.FillQuickEditMenu(Of ContactInfo)(sender, DataModels.ModelContacts.a(), Function(item As ContactInfo) item.Name, eTasksMenuAction.QEAssignedToItem,
											 Function(contactGuid As Guid) assigned.Count > 0 AndAlso assigned.All(Function(ids As HashSet(Of Guid)) ids.Contains(contactGuid)))
	End Sub

	''' <summary>Assigns the selected tasks to the clicked contact, or takes them from it when they all were.</summary>
	Private Sub OnAssignedToItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim id As Guid? = ClickedItemId(sender)
		If Not id.HasValue Then Return
		Dim tasks As List(Of TaskItem2) = Me.SelectedTaskRecords()
		If tasks.Count = 0 Then Return
		Dim allAssigned As Boolean = tasks.All(Function(task As TaskItem2) DataModels.ModelTasksContacts.a(task.Guid).Any(Function(contact As ContactInfo) contact.Guid = id.Value))
		For Each task As TaskItem2 In tasks
			SetTaskContact(task.Guid, id.Value, Not allAssigned)
		Next
		Me.ShowTaskChanges()
	End Sub

	''' <summary>Sets who the selected tasks are assigned to: the contacts the user checks in a list.</summary>
	Private Sub OnAssignedToSetClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim tasks As List(Of TaskItem2) = Me.SelectedTaskRecords()
		If tasks.Count = 0 Then Return
		Dim contacts As List(Of ContactInfo) = DataModels.ModelContacts.a().ToList()
		If contacts.Count = 0 Then
			Me.OnAssignedToNewClick(sender, e)
			Return
		End If
		Dim current As New HashSet(Of Guid)(DataModels.ModelTasksContacts.a(tasks(0).Guid).Select(Function(contact As ContactInfo) contact.Guid))

		Using dialog As New Form() With {.Text = "Assigned to", .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterParent,
										 .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False, .ClientSize = New Size(280, 300)}
			Dim list As New CheckedListBox() With {.Dock = DockStyle.Fill, .CheckOnClick = True, .IntegralHeight = False}
			For Each contact As ContactInfo In contacts
				list.Items.Add(contact.Name, current.Contains(contact.Guid))
			Next
			Dim buttons As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True}
			Dim cancel As New Button() With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
			Dim ok As New Button() With {.Text = "OK", .DialogResult = DialogResult.OK}
			buttons.Controls.AddRange(New Control() {cancel, ok})
			dialog.Controls.Add(list)
			dialog.Controls.Add(buttons)
			dialog.AcceptButton = ok
			dialog.CancelButton = cancel
			If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
			For Each task As TaskItem2 In tasks
				For index As Integer = 0 To contacts.Count - 1
					SetTaskContact(task.Guid, contacts(index).Guid, list.GetItemChecked(index))
				Next
			Next
		End Using
		Me.ShowTaskChanges()
	End Sub

	''' <summary>Adds a contact and assigns the selected tasks to it.</summary>
	Private Sub OnAssignedToNewClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim tasks As List(Of TaskItem2) = Me.SelectedTaskRecords()
		If tasks.Count = 0 Then Return
		Dim name As String = AskName("Name:", "New contact")
		If name Is Nothing Then Return
		Dim contact As ContactInfo = DataAccess.DbManager.Handle.Contacts.CreateEntity()
		contact.Name = name
		Dim operation As New ModelOperation(Sub() DataModels.ModelContacts.ApplyToItem(contact, TaskStateFlags.None))
		operation.a(Function() "New contact")
		DataModels.ModelManager.Run(operation)
		For Each task As TaskItem2 In tasks
			SetTaskContact(task.Guid, contact.Guid, True)
		Next
		Me.ShowTaskChanges()
	End Sub

	''' <summary>
	''' Assigns the task to the contact or takes it from the contact, in the table of the links
	''' between tasks and contacts (the one TaskContactsModel reads).
	''' </summary>
	Private Shared Sub SetTaskContact(ByVal taskGuid As Guid, ByVal contactGuid As Guid, ByVal assigned As Boolean)
		Dim connection As VistaDBConnection = DataAccess.DbManager.Handle.Provider.Connection.Connection
		Dim table As String = StringTable.GetString(3382)
		If connection Is Nothing OrElse Not connection.TableExists(table) Then Return
		Dim taskColumn As String = VistaDBConnection.QuoteName(StringTable.GetString(3361))
		Dim contactColumn As String = VistaDBConnection.QuoteName(StringTable.GetString(3423))
		Using command As VistaDBCommand = connection.CreateCommand("DELETE FROM " & VistaDBConnection.QuoteName(table) & " WHERE " & taskColumn & " = @task AND " & contactColumn & " = @contact")
			command.AddParameter("@task", taskGuid, VistaDB.VistaDBType.UniqueIdentifier)
			command.AddParameter("@contact", contactGuid, VistaDB.VistaDBType.UniqueIdentifier)
			command.ExecuteNonQuery()
		End Using
		If Not assigned Then Return
		Using command As VistaDBCommand = connection.CreateCommand("INSERT INTO " & VistaDBConnection.QuoteName(table) & " (" & VistaDBConnection.QuoteName(StringTable.GetString(995)) & ", " & taskColumn & ", " & contactColumn & ", " &
																   VistaDBConnection.QuoteName(StringTable.GetString(591)) & ") VALUES (@id, @task, @contact, @trashed)")
			command.AddParameter("@id", GuidFactory.NewGuid(), VistaDB.VistaDBType.UniqueIdentifier)
			command.AddParameter("@task", taskGuid, VistaDB.VistaDBType.UniqueIdentifier)
			command.AddParameter("@contact", contactGuid, VistaDB.VistaDBType.UniqueIdentifier)
			command.AddParameter("@trashed", False, VistaDB.VistaDBType.Bit)
			command.ExecuteNonQuery()
		End Using
	End Sub

#End Region

#Region " Quick edit: dates, times, percent done "

	''' <summary>Asks for a date (DateSelectDialog); Nothing when the user cancels.</summary>
	Private Function AskDate() As Date?
		Using dialog As New DateSelectDialog()
			If dialog.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
			Return dialog.SelectedDate
		End Using
	End Function

	''' <summary>Sets the due date of the selected tasks.</summary>
	Private Sub OnDueDateClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me.SelectedTaskRecords().Count = 0 Then Return
		Dim value As Date? = Me.AskDate()
		If Not value.HasValue Then Return
		Me.ChangeSelectedTasks("Set due date", Sub(task As TaskItem2) task.DueDate = value)
	End Sub

	''' <summary>Sets the start date of the selected tasks.</summary>
	Private Sub OnStartDateClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me.SelectedTaskRecords().Count = 0 Then Return
		Dim value As Date? = Me.AskDate()
		If Not value.HasValue Then Return
		Me.ChangeSelectedTasks("Set start date", Sub(task As TaskItem2) task.StartDate = value)
	End Sub

	''' <summary>Sets the completion date of the selected tasks.</summary>
	Private Sub OnCompletionDateClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me.SelectedTaskRecords().Count = 0 Then Return
		Dim value As Date? = Me.AskDate()
		If Not value.HasValue Then Return
		Me.ChangeSelectedTasks("Set completion date", Sub(task As TaskItem2) task.CompletionDate = value)
	End Sub

	''' <summary>Hides the selected tasks until a date (the task model's hide-until column).</summary>
	Private Sub OnHideUntilClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me.SelectedTaskRecords().Count = 0 Then Return
		Dim value As Date? = Me.AskDate()
		If Not value.HasValue Then Return
		Dim column As IColumn = TaskColumnFormatter.Columns.HideUntil
		Me.ChangeSelectedTasks("Hide until",
							   Sub(task As TaskItem2)
								   task.SetPropertyValue(column)
								   task.SetField(column, value)
							   End Sub)
	End Sub

	''' <summary>Sets the time estimate of the selected tasks (TimeSpanDialog).</summary>
	Private Sub OnTimeEstimateClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim value As TimeSpan? = Me.AskTime(Tellenia.eEditors_SelectTimeAmount_Types.Estimated)
		If Not value.HasValue Then Return
		Me.ChangeSelectedTasks("Set time estimate", Sub(task As TaskItem2) task.TimeEstimate = value.Value)
	End Sub

	''' <summary>Sets the time spent on the selected tasks (TimeSpanDialog).</summary>
	Private Sub OnTimeSpentClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim value As TimeSpan? = Me.AskTime(Tellenia.eEditors_SelectTimeAmount_Types.Spent)
		If Not value.HasValue Then Return
		Me.ChangeSelectedTasks("Set time spent", Sub(task As TaskItem2) task.TimeSpent = value.Value)
	End Sub

	''' <summary>Asks for an amount of time of the kind given; Nothing when the user cancels or nothing is selected.</summary>
	Private Function AskTime(ByVal kind As Tellenia.eEditors_SelectTimeAmount_Types) As TimeSpan?
		If Me.SelectedTaskRecords().Count = 0 Then Return Nothing
		Using dialog As New TimeSpanDialog()
			If dialog.ShowForAmount(kind, Me) <> DialogResult.OK Then Return Nothing
			Return dialog.Value
		End Using
	End Function

	''' <summary>Sets the selected tasks' percent done to the clicked item's (0 to 100, named in the item).</summary>
	Private Sub OnPercentDoneItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim item As BarItem = TryCast(sender, BarItem)
		If item Is Nothing Then Return
		Dim match As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(item.Name, "(\d+)$")
		If Not match.Success Then Return
		Dim percent As Integer = Math.Min(100, Integer.Parse(match.Groups(1).Value, Globalization.CultureInfo.InvariantCulture))
		Me.ChangeSelectedTasks("Set percent done", Sub(task As TaskItem2) task.PercentDone = percent)
	End Sub

	''' <summary>Raises the selected tasks' percent done by 10.</summary>
	Private Sub OnPercentDoneIncreaseClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ChangeSelectedTasks("Raise percent done", Sub(task As TaskItem2) task.PercentDone = Math.Min(100, task.PercentDone + 10))
	End Sub

	''' <summary>Lowers the selected tasks' percent done by 10.</summary>
	Private Sub OnPercentDoneDecreaseClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ChangeSelectedTasks("Lower percent done", Sub(task As TaskItem2) task.PercentDone = Math.Max(0, task.PercentDone - 10))
	End Sub

	''' <summary>Sets the selected tasks' percent done to a number the user types (0 to 100).</summary>
	Private Sub OnPercentDoneCustomNumberClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim tasks As List(Of TaskItem2) = Me.SelectedTaskRecords()
		If tasks.Count = 0 Then Return
		Dim text As String = Microsoft.VisualBasic.Interaction.InputBox("Percent done (0 to 100):", "Percent done", tasks(0).PercentDone.ToString(Globalization.CultureInfo.CurrentCulture))
		Dim percent As Integer
		If Not Integer.TryParse(text, Globalization.NumberStyles.Integer, Globalization.CultureInfo.CurrentCulture, percent) Then Return
		percent = Math.Max(0, Math.Min(100, percent))
		Me.ChangeSelectedTasks("Set percent done", Sub(task As TaskItem2) task.PercentDone = percent)
	End Sub

#End Region

#Region " Quick edit: recurrence, reminders "

	''' <summary>Ends the recurrence of the selected tasks (their recurrences go to the trash).</summary>
	Private Sub OnDisableRecurrenceClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim ids As New HashSet(Of Guid)(Me.uiTaskPane.GetSelectedTasks().Select(Function(task As TaskItem2) task.Guid))
		If ids.Count = 0 OrElse Not DataAccess.DbManager.IsRepositoryOpen Then Return
		Dim recurrences As List(Of RecurrenceEntity) = DataModels.ModelRecurrences.a().Where(Function(recurrence As RecurrenceEntity)
																								  Dim owner As Object = recurrence.GetField(RecurrenceTable.RecurrenceColumns.TaskGuid)
																								  Return owner IsNot Nothing AndAlso ids.Contains(CType(owner, Guid))
																							  End Function).ToList()
		If recurrences.Count = 0 Then Return
		For Each recurrence As RecurrenceEntity In recurrences
			recurrence.IsTrashed = True
		Next
		Dim operation As New ModelOperation(Sub() DataModels.ModelRecurrences.ApplyToItems(recurrences, TaskStateFlags.None))
		operation.a(Function() "Disable recurrence")
		DataModels.ModelManager.Run(operation)
		Me.ShowTaskChanges()
	End Sub

	''' <summary>Turns off the reminders of the selected tasks (they go to the trash).</summary>
	Private Sub OnDisableReminderClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim ids As New HashSet(Of Guid)(Me.uiTaskPane.GetSelectedTasks().Select(Function(task As TaskItem2) task.Guid))
		If ids.Count = 0 OrElse Not DataAccess.DbManager.IsRepositoryOpen Then Return
		Dim reminders As ReminderStore = DataAccess.DbManager.Handle.Reminders
		Dim off As List(Of Assignee) = reminders.InternalTable.QueryRows(Nothing).Where(Function(reminder As Assignee) Not reminder.IsTrashed AndAlso ids.Contains(reminder.TaskGuid)).ToList()
		If off.Count = 0 Then Return
		For Each reminder As Assignee In off
			reminder.IsTrashed = True
		Next
		reminders.InternalTable.AddRange(off)
		Me.ShowTaskChanges()
	End Sub

#End Region

End Class
