Imports System.Windows.Forms

''' <summary>
''' The main window at the start: with no database it shows the no-database panel and its task
''' actions are off; once a database opens the panel goes, and the task actions and the info panel
''' follow what is selected (adding with a list, editing with one selected task). Its Edit, File and
''' Task menu items copy and paste tasks, back up the database and e-mail a task; its Manage page
''' deletes a priority. The task actions on the selected tasks: quick edit, sticky notes, time
''' tracking. A saved filter chosen in the View menu's filter menu, and the notes' spell check; Add
''' Folder with no folder chosen. The calendar's day view and the tree splitter kept for the next
''' window. The options dialog keeps the option chosen. The jobs of features the unregistered Lite
''' edition lacks are run through their handlers, behind the licence check. A sub-list added from
''' the tree's menu, and a subtask added through the quick add dialog.
''' </summary>
Public Class MainFormTests
	Implements IDisposable

	''' <summary>
	''' Every file the tests write goes under this folder: settings, main.vdb, backup.vdb and the
	''' Servers\Mail folder; Dispose deletes it.
	''' </summary>
	Private ReadOnly _folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "mainform-" & Guid.NewGuid().ToString("N"))
	Private ReadOnly _form As MainForm

	''' <summary>
	''' The settings are loaded from the empty folder and any database still open is closed, so each
	''' test starts with no database. The window is then shown and one pass of the message loop lets
	''' it finish its start before a test looks at it.
	''' </summary>
	Public Sub New()
		SettingsStore.Folder = Me._folder
		Global.AppContext.Settings.Store.Load()
		DataAccess.DbManager.Close()
		Me._form = New MainForm()
		Me._form.Show()
		Application.DoEvents()
	End Sub

	''' <summary>
	''' The database is closed before the window is disposed and the folder deleted; Folder is reset
	''' to Nothing afterwards.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		DataAccess.DbManager.Close()
		Me._form.Dispose()
		SettingsStore.Folder = Nothing
		If IO.Directory.Exists(Me._folder) Then IO.Directory.Delete(Me._folder, True)
	End Sub

	''' <summary>
	''' Reads whether the Tasks menu entry for an action is enabled, the state the tests check the
	''' task actions by.
	''' </summary>
	Private Function IsOn(ByVal action As MainForm.eTasksMenuAction) As Boolean
		Return Me._form.ActionsTaskMenu(action).Enabled
	End Function

	<Fact>
	Public Sub WithoutDatabaseThePanelShowsAndTaskActionsAreOff()
		Xunit.Assert.True(Me._form.pnlNoDatabase.Visible)
		Xunit.Assert.False(Me.IsOn(MainForm.eTasksMenuAction.AddTask))
		Xunit.Assert.False(Me.IsOn(MainForm.eTasksMenuAction.DeleteTask))
		Xunit.Assert.False(Me._form.btnAddTask.Enabled)
	End Sub

	<Fact>
	Public Sub OpenedDatabaseHidesThePanelAndActionsFollowTheSelection()
		' A pass of the message loop after Create lets the window react to the opened database
		' before its panel is checked.
		DataAccess.DbManager.Create(IO.Path.Combine(Me._folder, "main.vdb"))
		Application.DoEvents()
		Xunit.Assert.False(Me._form.pnlNoDatabase.Visible)
		Xunit.Assert.True(Me.IsOn(MainForm.eTasksMenuAction.AddTask))
		Xunit.Assert.False(Me.IsOn(MainForm.eTasksMenuAction.EditTask))

		' One task is placed in the selected list, given a due date and the last priority, then
		' stored, so the grid shows exactly one row.
		Dim task As TaskItem2 = DataAccess.DbManager.Handle.Tasks.CreateItem()
		task.TreeGuid = Me._form.SelectedTreeGuid
		task.Name = "write"
		task.DueDate = New Date(2024, 5, 3)
		Dim priority As PriorityInfo = DataModels.ModelPriorities.a().Last()
		task.PriorityGuid = priority.Guid
		DataModels.ModelTasks.ApplyToItem(task, TaskStateFlags.None)
		Dim grid As ListView = Me._form.uiTaskPane.Grid
		Xunit.Assert.Equal(1, grid.Items.Count)
		' The row is selected and messages are pumped, so the actions and the info panel can
		' follow the selection before they are read.
		grid.Items(0).Selected = True
		Application.DoEvents()
		Xunit.Assert.True(Me.IsOn(MainForm.eTasksMenuAction.EditTask))
		Xunit.Assert.True(Me._form.pnlNotesContainer.Enabled)
		' The info panel shows the selected task's values.
		Xunit.Assert.Equal(New Date(2024, 5, 3).ToString("d"), Me._form.uxTaskInfoPanel.Controls.Find("lblDueDateValue", True).Single().Text)
		Xunit.Assert.Equal(priority.Name, Me._form.uxTaskInfoPanel.Controls.Find("lblPriorityValue", True).Single().Text)
	End Sub

	''' <summary>
	''' Flattens the whole control tree depth-first, each parent before its children; an empty list
	''' when there are no children.
	''' </summary>
	Private Shared Function AllControls(ByVal parent As Control) As List(Of Control)
		Dim found As New List(Of Control)()
		For Each child As Control In parent.Controls
			found.Add(child)
			found.AddRange(AllControls(child))
		Next
		Return found
	End Function

	''' <summary>
	''' Runs the main window's own handler of a ribbon item, as a click on the item would. The copy
	''' is unregistered, so the jobs whose feature the Lite edition lacks start here, behind the
	''' licence check, instead of at their hidden items.
	''' </summary>
	Private Sub RunHandler(ByVal name As String, Optional ByVal item As DevExpress.XtraBars.BarItem = Nothing)
		' The handler is looked up by name among MainForm's non-public instance methods and called
		' with the item as sender and an ItemClickEventArgs built on the same item. A wrong name
		' makes GetMethod return Nothing and Invoke throw.
		Dim handler As Reflection.MethodInfo = GetType(MainForm).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
		handler.Invoke(Me._form, New Object() {item, New DevExpress.XtraBars.ItemClickEventArgs(item, Nothing)})
	End Sub

	''' <summary>
	''' Runs the click while every window it opens is answered: the text typed into its file name or
	''' text box, then Save or OK.
	''' </summary>
	Private Sub ClickAnswering(ByVal click As Action, ByVal text As String)
		' A WinForms Timer ticks on the UI thread, also inside a modal dialog's own message loop,
		' so every 200 ms it can answer windows while click() is still blocked. Each tick takes
		' every modal form but the main window and puts the text into its first editable drop-down
		' combo, or else its first text box. It then presses the first button whose text contains
		' "Save" (case-sensitive), or otherwise sets DialogResult to OK, which closes a modal
		' form.
		Using timer As New Timer() With {.Interval = 200}
			AddHandler timer.Tick, Sub()
									   For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(form As Form) form IsNot Me._form AndAlso form.Modal).ToList()
										   Dim fields As List(Of Control) = AllControls(dialog)
										   Dim field As Control = fields.FirstOrDefault(Function(c As Control) TypeOf c Is ComboBox AndAlso DirectCast(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)
										   If field Is Nothing Then field = fields.OfType(Of TextBox)().FirstOrDefault()
										   If field IsNot Nothing Then field.Text = text
										   Dim save As Button = fields.OfType(Of Button)().FirstOrDefault(Function(button As Button) button.Text.Contains("Save"))
										   If save IsNot Nothing Then save.PerformClick() Else dialog.DialogResult = DialogResult.OK
									   Next
								   End Sub
			' The timer must be running before the click, since the click does not return while
			' its dialog is open.
			timer.Start()
			click()
			Application.DoEvents()
		End Using
	End Sub

	<Fact>
	Public Sub PriorityDeletedInItsManagerGivesItsTasksTheReplacement()
		Me.OpenWithTasks("plan")
		Dim task As Guid = DataModels.ModelTasks.Find().Single().Guid
		Dim deleted As Guid = DataModels.ModelPriorities.a().First().Guid
		Dim stored As TaskItem2 = DataModels.ModelTasks.GetById(task)
		stored.PriorityGuid = deleted
		DataModels.ModelTasks.ApplyToItem(stored, TaskStateFlags.None)
		Dim asked As Boolean = False
		Using timer As New Timer() With {.Interval = 200}
			AddHandler timer.Tick, Sub()
									   ' Application.OpenForms keeps opening order, so the last
									   ' modal form is the dialog opened most recently.
									   Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(form As Form) form.Modal)
									   If TypeOf dialog Is DeleteValueDialog Then
										   asked = True
										   dialog.DialogResult = DialogResult.OK
									   ElseIf TypeOf dialog Is ListManagementForm AndAlso asked Then
										   dialog.Close()
									   ElseIf TypeOf dialog Is ListManagementForm Then
										   Dim list As ListView = DirectCast(dialog.Controls.Find("lvList", True)(0), ListView)
										   list.Items.Cast(Of ListViewItem)().First(Function(item) AttachmentListView.d(TryCast(item, ComponentOwl.BetterListView.BetterListViewItem)) = deleted).Selected = True
										   ' After this tick: the delete dialog's own loop must see the timer again.
										   dialog.BeginInvoke(New Action(AddressOf DirectCast(dialog.Controls.Find("btnDelete", True)(0), Button).PerformClick))
									   End If
								   End Sub
			' The ticks go: in the manager, the row with the deleted Guid is selected and Delete
			' is queued; the delete dialog is answered OK and asked is set; once back in the
			' manager with asked set, it is closed, so PerformClick on btnManagePriorities
			' returns.
			timer.Start()
			Me._form.btnManagePriorities.PerformClick()
		End Using
		Xunit.Assert.True(asked)
		Xunit.Assert.Null(DataModels.ModelPriorities.FindById(deleted))
		' The task first got the first priority, so any other Guid means the replacement was
		' applied to it.
		Xunit.Assert.NotEqual(deleted, DataModels.ModelTasks.GetById(task).PriorityGuid)
	End Sub

	<Fact>
	Public Sub CopiedTaskIsPastedIntoTheListAndUndoTakesItBack()
		Me.OpenWithTasks("write")
		Me._form.btnCopy.PerformClick()
		Me._form.btnPaste.PerformClick()
		Xunit.Assert.Equal(2, DataModels.ModelTasks.Find().Count(Function(task As TaskItem2) task.Name = "write"))
		Me._form.btnUndo.PerformClick()
		Xunit.Assert.Equal(1, DataModels.ModelTasks.Find().Count(Function(task As TaskItem2) task.Name = "write"))
	End Sub

	<Fact>
	Public Sub BackupIsACopyOfTheDatabaseThatOpensWithItsTasks()
		Me.OpenWithTasks("keep")
		Dim backup As String = IO.Path.Combine(Me._folder, "backup.vdb")
		' The File menu entry's first control is the backup bar item. The answered dialog gets the
		' backup path as its file name and is saved, then the copy is opened in place of main.vdb.
		Me.ClickAnswering(AddressOf DirectCast(Me._form.ActionsFileMenu(MainForm.eFileMenuAction.BackupDatabaseTo).Controls(0), DevExpress.XtraBars.BarItem).PerformClick, backup)
		DataAccess.DbManager.Open(backup)
		Xunit.Assert.Equal("keep", DataModels.ModelTasks.Find().Single().Name)
	End Sub

	<Fact>
	Public Sub MailedTaskReachesTheServerSetUpInAnEarlierRun()
		Me.OpenWithTasks("call Ann")
		' The Shown handler fills the address and presses OK, which closes the modal account
		' dialog before ShowDialog returns.
		Using account As New EmailAccountDialog()
			AddHandler account.Shown, Sub()
										  account.txtEmailAddress.Text = "me@example.com"
										  account.btnOK.PerformClick()
									  End Sub
			account.ShowDialog(Me._form)
		End Using
		' The program's end stops the mail stand-in it started.
		Dim standIn As Reflection.FieldInfo = GetType(ServerConnection).GetField("_mailStandIn", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
		' The field is static, so it is read and cleared with Nothing as the target; a missing
		' field makes GetField return Nothing and this line throw.
		DirectCast(standIn.GetValue(Nothing), IDisposable).Dispose()
		standIn.SetValue(Nothing, Nothing)

		' The window that opens gets the recipient address typed in. Single then needs exactly one
		' .eml file under Servers\Mail, and fails on none or several.
		Me.ClickAnswering(Sub() Me.RunHandler("OnMailTaskClick", Me._form.btnEmailTask), "ann@example.com")
		Dim sent As String = IO.File.ReadAllText(IO.Directory.GetFiles(IO.Path.Combine(Me._folder, "Servers", "Mail"), "*.eml").Single())
		Xunit.Assert.Contains("ann@example.com", sent)
		Xunit.Assert.Contains("Subject: call Ann", sent)
	End Sub

	''' <summary>Opens a new database with a task per name and selects every row.</summary>
	Private Function OpenWithTasks(ByVal ParamArray names As String()) As List(Of TaskItem2)
		DataAccess.DbManager.Create(IO.Path.Combine(Me._folder, "main.vdb"))
		Application.DoEvents()
		Dim tasks As New List(Of TaskItem2)()
		For Each name As String In names
			Dim task As TaskItem2 = DataAccess.DbManager.Handle.Tasks.CreateItem()
			task.TreeGuid = Me._form.SelectedTreeGuid
			task.Name = name
			DataModels.ModelTasks.ApplyToItem(task, TaskStateFlags.None)
			tasks.Add(task)
		Next
		For Each row As ListViewItem In Me._form.uiTaskPane.Grid.Items
			row.Selected = True
		Next
		Application.DoEvents()
		Return tasks
	End Function

	<Fact>
	Public Sub QuickEditSetsThePercentDoneOfEverySelectedTask()
		Dim tasks As List(Of TaskItem2) = Me.OpenWithTasks("write", "send")
		' The 50 percent button is passed as sender; both tasks are selected, so both must end at
		' 50.
		Me.RunHandler("OnPercentDoneItemClick", Me._form.uiTaskPane.barBtnMultiPercent50)
		For Each task As TaskItem2 In tasks
			Xunit.Assert.Equal(50, DataModels.ModelTasks.GetById(task.Guid).PercentDone)
		Next
	End Sub

	<Fact>
	Public Sub StickyNotesOpenForTheSelectedTasksAndCloseForTheSelectedOne()
		' Close acts only on the selection. After row 1 is deselected one task stays selected; its
		' Guid is read from the pane rather than taken from the list order, and the other task
		' keeps its note. CloseAllStickyNotes at the end keeps notes from outliving the test.
		Dim tasks As List(Of TaskItem2) = Me.OpenWithTasks("write", "send")
		Me.RunHandler("OnStickyNoteCreateClick")
		Xunit.Assert.True(tasks.All(Function(task As TaskItem2) DataModels.ModelTasks.HasStickyNote(task.Guid)))

		Dim grid As ListView = Me._form.uiTaskPane.Grid
		grid.Items(1).Selected = False
		Application.DoEvents()
		Dim closed As Guid = Me._form.uiTaskPane.GetSelectedTasks().Single().Guid
		Dim kept As Guid = tasks.Single(Function(task As TaskItem2) task.Guid <> closed).Guid
		Me.RunHandler("OnStickyNoteCloseClick")
		Xunit.Assert.Equal(New Guid() {kept}, tasks.Where(Function(task As TaskItem2) DataModels.ModelTasks.HasStickyNote(task.Guid)).Select(Function(task As TaskItem2) task.Guid).ToArray())
		DataModels.ModelTasks.CloseAllStickyNotes()
	End Sub

	<Fact>
	Public Sub TimeTrackedIsAddedToTheTimeSpent()
		Dim task As TaskItem2 = Me.OpenWithTasks("write")(0)
		' The first call starts tracking and the second stops it; sleeping 1100 ms makes at least
		' one whole second pass in between, and after the stop the toggle item is unchecked.
		Me.RunHandler("OnTimeTrackingClick")
		Threading.Thread.Sleep(1100)
		Me.RunHandler("OnTimeTrackingClick")
		Xunit.Assert.True(DataModels.ModelTasks.GetById(task.Guid).TimeSpent >= TimeSpan.FromSeconds(1))
		Xunit.Assert.False(Me._form.ActionsTaskMenu(MainForm.eTasksMenuAction.StartOrStopTimeTrackingTask).Checked)
	End Sub

	<Fact>
	Public Sub DayViewShowsTheTasksOfItsDayAndMovesOnADayAndBackToToday()
		DataAccess.DbManager.Create(IO.Path.Combine(Me._folder, "main.vdb"))
		Dim task As TaskItem2 = DataAccess.DbManager.Handle.Tasks.CreateItem()
		task.TreeGuid = Me._form.SelectedTreeGuid
		task.Name = "dentist"
		' Due today at 10:00, so the task falls on the day the view opens on.
		task.DueDate = Date.Today.AddHours(10)
		DataModels.ModelTasks.ApplyToItem(task, TaskStateFlags.None)
		Dim calendar As TaskPaneScheduler = Me._form.uiTaskPane.Scheduler

		' The pane's day view, as the day view's handler (SetActiveViewType) sets it past its check of
		' the Scheduler feature.
		Me._form.uiTaskPane.ActiveViewType = Tellenia.Stdlw.Tasks.UI.TaskPaneViewType.Day
		Application.DoEvents()
		Xunit.Assert.True(calendar.Visible)
		' Only the task's row carries a Tag; its second column holds the name. Rows without a Tag
		' are not counted.
		Xunit.Assert.Equal("dentist", calendar.Items.Cast(Of ListViewItem)().Single(Function(row) row.Tag IsNot Nothing).SubItems(1).Text)

		' Forward moves the first visible day to tomorrow, where no tagged row remains; Go To
		' Today moves it back.
		Me.RunHandler("OnNavigateForwardClick")
		Xunit.Assert.Equal(Date.Today.AddDays(1), calendar.GetVisibleDays().Item1)
		Xunit.Assert.DoesNotContain(calendar.Items.Cast(Of ListViewItem)(), Function(row) row.Tag IsNot Nothing)

		Me.RunHandler("OnGoToTodayClick")
		Xunit.Assert.Equal(Date.Today, calendar.GetVisibleDays().Item1)
	End Sub

	<Fact>
	Public Sub SavedFilterChosenInTheFilterMenuShowsOnlyItsTasks()
		' The first task is 60% done and the second 0%, so a filter of at least 50% leaves only
		' the first.
		Dim tasks As List(Of TaskItem2) = Me.OpenWithTasks("plan", "call")
		tasks(0).PercentDone = 60
		DataModels.ModelTasks.ApplyToItem(tasks(0), TaskStateFlags.None)
		Dim state As New FilterState With {.Name = "half done", .PercentDoneActive = True}
		state.PercentDone.Condition = FilterConditions.eFilterCondition.HigherOrEqual
		state.PercentDone.PercentValue = 50
		DataModels.ModelFilters.ApplyToItem(state, TaskStateFlags.None)
		Dim shown As Func(Of String()) = Function() Me._form.uiTaskPane.Grid.Items.OfType(Of TaskListItem)().Select(Function(row) row.Task.Name).ToArray()

		' The filter menu entry holds one bar item per saved filter, picked here by its caption.
		Dim items As IEnumerable(Of DevExpress.XtraBars.BarItem) = Me._form.ActionsViewMenu(MainForm.eViewMenuAction.FilterItem).Controls.Cast(Of DevExpress.XtraBars.BarItem)()
		Me.RunHandler("viewMenuFilterItemClick", items.Single(Function(item) item.Caption = "half done"))
		Xunit.Assert.Equal({"plan"}, shown())
		Me.RunHandler("viewMenuNoFilterClick")
		' With no filter both tasks show again, in the order they were added.
		Xunit.Assert.Equal({"plan", "call"}, shown())
	End Sub

	<Fact>
	Public Sub AddFolderWithNoFolderChosenAddsNothing()
		Me.OpenWithTasks("write")
		' Behind the licence check: the Add Folder item, its folder dialog answered OK with no folder.
		Me.ClickAnswering(AddressOf Me._form.btnAddAttachmentFolder.PerformClick, String.Empty)
		' Nothing is attached when the folder dialog returns no folder.
		Xunit.Assert.Empty(DataAccess.DbManager.Handle.Attachments)
	End Sub

	<Fact>
	Public Sub SpellCheckPutsTheChosenWordIntoTheStoredNote()
		' The spell check dialog is answered by typing the replacement into its first direct text
		' box and pressing OK. Ticks before it opens do nothing, and the handler does not return
		' until it closes. The stored note then has to hold the corrected text.
		Dim task As TaskItem2 = Me.OpenWithTasks("write")(0)
		' What the window does at the start where the edition has the spell checker.
		Me._form.ApplySpellCheckLanguage(Global.AppContext.Settings.Notes.SpellChecker.DefaultDictionary.Language)
		Me._form.notesHelper.SpellChecker.Initialize(Me._form.SpellChecker)
		Me._form.rtbNotes.Text = "the taks"
		Using timer As New Timer() With {.Interval = 200}
			AddHandler timer.Tick, Sub()
									   Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(form As Form) form.Modal)
									   If dialog Is Nothing Then Return
									   dialog.Controls.OfType(Of TextBox)().First().Text = "task"
									   dialog.DialogResult = DialogResult.OK
								   End Sub
			timer.Start()
			Me.RunHandler("OnNotesSpellCheckClick")
		End Using
		Xunit.Assert.Equal("the task", DataModels.ModelTasks.GetById(task.Guid).Note.Text)
	End Sub

	<Fact>
	Public Sub DraggedTreeSplitterIsKeptForTheNextWindow()
		DataAccess.DbManager.Create(IO.Path.Combine(Me._folder, "main.vdb"))
		' The window is made large enough for the splitter to sit at 260. The settings are loaded
		' again before a second window is built, so that window reads what the first kept.
		Me._form.Size = New Drawing.Size(1000, 750)
		Me._form.splitVertical.SplitPosition = 260
		Global.AppContext.Settings.Store.Load()
		Using window As New MainForm()
			Xunit.Assert.Equal(260, window.pnlLeftPanel.Width)
		End Using
	End Sub

	<Fact>
	Public Sub OptionsDialogKeepsTheOptionChosen()
		DataAccess.DbManager.Create(IO.Path.Combine(Me._folder, "main.vdb"))
		Dim answered As Boolean = False
		' The first tick with the dialog open ticks the option and queues OK. If the dialog is
		' still open at a later tick it is closed, so the test cannot hang.
		Using timer As New Timer() With {.Interval = 200}
			AddHandler timer.Tick, Sub()
									   Dim dialog As OptionsForm = Application.OpenForms.OfType(Of OptionsForm)().FirstOrDefault()
									   If dialog Is Nothing Then Return
									   ' A dialog still open after OK is closed at the next tick.
									   If answered Then dialog.Close() : Return
									   answered = True
									   DirectCast(dialog.Controls.Find("chkMinimizeButtonHides", True)(0), CheckBox).Checked = True
									   dialog.BeginInvoke(New Action(AddressOf DirectCast(dialog.Controls.Find("btnOK", True)(0), Button).PerformClick))
								   End Sub
			timer.Start()
			Me._form.ActionsFileMenu(MainForm.eFileMenuAction.OptionsDialog).Controls(0).PerformClick()
		End Using
		Xunit.Assert.True(Global.AppContext.Settings.Options.General.MinimizeButtonHides)
	End Sub

	<Fact>
	Public Sub SubListAddedFromTheTreeMenuGoesUnderTheSelectedList()
		' After Create one list exists and is selected; the only other tree item after the click
		' is the new one, which must sit under it and become the selection.
		DataAccess.DbManager.Create(IO.Path.Combine(Me._folder, "main.vdb"))
		Application.DoEvents()
		Dim parent As Guid = Me._form.SelectedTreeGuid.Value
		Me._form.ActionsToDoListMenu(MainForm.eToDoListMenuAction.AddSubToDoList).Controls(0).PerformClick()
		Dim added As TreeItem = DataModels.ModelTree.a().Single(Function(item As TreeItem) item.Guid <> parent)
		Xunit.Assert.Equal(parent, added.ParentGuid.Value)
		Xunit.Assert.Equal(added.Guid, Me._form.SelectedTreeGuid.Value)
	End Sub

	<Fact>
	Public Sub SubtaskTypedIntoTheQuickAddDialogGoesUnderTheSelectedTask()
		Dim parent As TaskItem2 = Me.OpenWithTasks("plan").Single()
		' Ticks do nothing until the dialog is open with an empty text box. The name is typed
		' once, and the non-empty text stops later ticks from typing again; OK is queued through
		' BeginInvoke.
		Using timer As New Timer() With {.Interval = 200}
			AddHandler timer.Tick, Sub()
									   Dim dialog As QuickAddDialog = Application.OpenForms.OfType(Of QuickAddDialog)().FirstOrDefault()
									   If dialog Is Nothing OrElse dialog.txtTasks.Text.Length > 0 Then Return
									   dialog.txtTasks.Text = "book room"
									   dialog.BeginInvoke(New Action(AddressOf dialog.btnOK.PerformClick))
								   End Sub
			timer.Start()
			Me._form.ActionsTaskMenu(MainForm.eTasksMenuAction.AddSubtask).Controls(0).PerformClick()
		End Using
		Dim added As TaskItem2 = DataModels.ModelTasks.Find().Single(Function(task As TaskItem2) task.Guid <> parent.Guid)
		Xunit.Assert.Equal("book room", added.Name)
		Xunit.Assert.Equal(parent.Guid, added.ParentGuid.Value)
	End Sub

	<Fact>
	Public Sub EnableSchedulerIsPressedWhileTheTaskPaneShowsACalendarView()
		' Behind the licence check, the view items and Close Scheduler set the pane's view (SetActiveViewType).
		Dim enable As DevExpress.XtraBars.BarButtonItem = DirectCast(Me._form.ActionsViewMenu(MainForm.eViewMenuAction.ToggleScheduler).Controls(0), DevExpress.XtraBars.BarButtonItem)
		Me._form.uiTaskPane.ActiveViewType = Tellenia.Stdlw.Tasks.UI.TaskPaneViewType.Day
		Xunit.Assert.True(enable.Down)
		Me._form.uiTaskPane.ActiveViewType = Tellenia.Stdlw.Tasks.UI.TaskPaneViewType.Grid
		Xunit.Assert.False(enable.Down)
	End Sub

	<Fact>
	Public Sub AutoSpellCheckUncheckedLeavesTheSpellingToBeCheckedOnDemand()
		' With a language applied, the checker starts in AsYouType mode.
		Me._form.ApplySpellCheckLanguage("en-US")
		Xunit.Assert.Equal(DevExpress.XtraSpellChecker.SpellCheckMode.AsYouType, Me._form.SpellChecker.SpellCheckMode)
		' Behind the licence check: the handler of the Auto Spell Check item, which its click unchecked.
		Dim item As DevExpress.XtraBars.BarCheckItem = Me._form._notesAutoSpellCheckCheck
		' The item is unchecked before its handler runs, as a click would leave it; the handler
		' then switches the mode to OnDemand.
		item.Checked = False
		GetType(MainForm).GetMethod("OnAutoSpellCheckClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Me._form, {item, New DevExpress.XtraBars.ItemClickEventArgs(item, Nothing)})
		Xunit.Assert.Equal(DevExpress.XtraSpellChecker.SpellCheckMode.OnDemand, Me._form.SpellChecker.SpellCheckMode)
	End Sub

	<Fact>
	Public Sub FilterEntryHoldsOnlyTheFiltersTheMenuShows()
		DataAccess.DbManager.Create(IO.Path.Combine(Me._folder, "main.vdb"))
		Application.DoEvents()
		' Two filters are stored and one is deleted again; the menu entry must list the remaining
		' one only.
		Dim deleted As New FilterState With {.Name = "old"}
		DataModels.ModelFilters.ApplyToItem(deleted, TaskStateFlags.None)
		DataModels.ModelFilters.ApplyToItem(New FilterState With {.Name = "kept"}, TaskStateFlags.None)
		DataModels.ModelFilters.DeleteItem(deleted.Guid.Value, Nothing)
		Dim entry As ActionMenu = Me._form.ActionsViewMenu(MainForm.eViewMenuAction.FilterItem)
		Xunit.Assert.Equal({"kept"}, entry.Controls.Cast(Of DevExpress.XtraBars.BarItem)().Select(Function(item) item.Caption).ToArray())
	End Sub

	<Fact>
	Public Sub QuickAddDialogStaysOpenOnAnEmptyNameUntilOneIsTyped()
		' The ticks move through stages: 0, the open dialog gets OK with no name; 1, the message
		' that follows is closed; 2, with the dialog still open and no message, a name is typed
		' and OK queued. Stage 3 at the end proves each step ran, and one task exists.
		Me.OpenWithTasks()
		Dim stage As Integer = 0
		Using timer As New Timer() With {.Interval = 200}
			AddHandler timer.Tick, Sub()
									   Dim dialog As QuickAddDialog = Application.OpenForms.OfType(Of QuickAddDialog)().FirstOrDefault()
									   Dim message As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(form As Form) form.Visible AndAlso form IsNot dialog AndAlso form IsNot Me._form)
									   If stage = 0 AndAlso dialog IsNot Nothing Then
										   stage = 1
										   dialog.BeginInvoke(New Action(AddressOf dialog.btnOK.PerformClick))
									   ElseIf stage = 1 AndAlso message IsNot Nothing Then
										   stage = 2
										   message.Close()
									   ElseIf stage = 2 AndAlso dialog IsNot Nothing AndAlso message Is Nothing Then
										   stage = 3
										   dialog.txtTasks.Text = "book room"
										   dialog.BeginInvoke(New Action(AddressOf dialog.btnOK.PerformClick))
									   End If
								   End Sub
			timer.Start()
			Me._form.btnAddTask.PerformClick()
		End Using
		Xunit.Assert.Equal(3, stage)
		Xunit.Assert.Equal("book room", DataModels.ModelTasks.Find().Single().Name)
	End Sub

	<Fact>
	Public Sub ListExpandedInTheTreeIsShownExpandedAfterReopening()
		DataAccess.DbManager.Create(IO.Path.Combine(Me._folder, "main.vdb"))
		Application.DoEvents()
		' A sub-list gives the root node a child. Collapsing and then expanding makes the expand a
		' change, which must survive closing and reopening the same database file.
		Me._form.ActionsToDoListMenu(MainForm.eToDoListMenuAction.AddSubToDoList).Controls(0).PerformClick()
		Dim parent As TreeNode = Me._form.uxTreeView.tvTree.Nodes(0)
		parent.Collapse()
		parent.Expand()
		Dim path As String = DataAccess.DbManager.Handle.ConnectionInfo.DatabasePath
		DataAccess.DbManager.Close()
		DataAccess.DbManager.Open(path)
		Application.DoEvents()
		Xunit.Assert.True(Me._form.uxTreeView.tvTree.Nodes(0).IsExpanded)
	End Sub

	<Fact>
	Public Sub ContactAddedInManageContactsIsStored()
		DataAccess.DbManager.Create(IO.Path.Combine(Me._folder, "main.vdb"))
		Dim stage As Integer = 0
		Using timer As New Timer() With {.Interval = 200}
			' Stage 0 queues Add in the manager. Stage 1 types the name into the first text box of
			' the next modal form that is not the manager and answers OK. Stage 2 closes whatever
			' modal form is left, which lets ShowContacts return.
			AddHandler timer.Tick, Sub()
									   Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(form As Form) form.Modal)
									   If stage = 0 AndAlso TypeOf dialog Is ListManagementForm Then
										   stage = 1
										   dialog.BeginInvoke(New Action(AddressOf DirectCast(dialog.Controls.Find("btnAdd", True)(0), Button).PerformClick))
									   ElseIf stage = 1 AndAlso dialog IsNot Nothing AndAlso Not TypeOf dialog Is ListManagementForm Then
										   stage = 2
										   AllControls(dialog).OfType(Of TextBox)().First().Text = "Ann"
										   dialog.DialogResult = DialogResult.OK
									   ElseIf stage = 2 AndAlso dialog IsNot Nothing Then
										   dialog.Close()
									   End If
								   End Sub
			timer.Start()
			' Lite has no Manage Contacts item: the dialog is shown as its handler (ManageValues) shows it.
			Using manager As New ListManagementForm()
				manager.ShowContacts(Me._form)
			End Using
		End Using
		Xunit.Assert.Equal("Ann", DataModels.ModelContacts.a().Single().Name)
	End Sub

	<Fact>
	Public Sub DeletedContactsTasksGoToTheReplacementChosen()
		' Two contacts are stored; the task is linked to the first through the editor's combo that
		' lists it, and saving the editor stores the link.
		Dim task As TaskItem2 = Me.OpenWithTasks("call").Single()
		Dim contacts As New List(Of ContactInfo)()
		For Each name As String In {"Ann", "Bob"}
			Dim contact As ContactInfo = DataAccess.DbManager.Handle.Contacts.CreateEntity()
			contact.Name = name
			DataModels.ModelContacts.ApplyToItem(contact, TaskStateFlags.None)
			contacts.Add(contact)
		Next
		Using editor As New TaskEditorForm()
			DataModels.ModelTasks.LoadIntoEditor(DataModels.ModelTasks.GetById(task.Guid), editor)
			Dim choice As ComboBox = editor.uiTaskEditor.Controls(0).Controls.OfType(Of ComboBox)().Single(Function(list) list.Items.OfType(Of BarItemTag)().Any(Function(tag) Nullable.Equals(tag.Id, contacts(0).Guid)))
			choice.SelectedItem = choice.Items.OfType(Of BarItemTag)().Single(Function(tag) Nullable.Equals(tag.Id, contacts(0).Guid))
			DataModels.ModelTasks.SaveFromEditor(editor, editor.TreeId)
		End Using
		' What the delete button of Manage Contacts does with the replacement chosen in its dialog.
		DataModels.ModelContacts.DeleteItems({contacts(0).Guid}, contacts(1).Guid)
		' The task's single contact must now be the replacement.
		Xunit.Assert.Equal(contacts(1).Guid, DataModels.ModelTasksContacts.a(task.Guid).Single().Guid)
	End Sub

End Class
