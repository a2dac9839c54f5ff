Imports System.Windows.Forms

''' <summary>
''' The main window at the start: with no database it shows the no-database panel and its task
''' actions are off; once a database opens the panel goes, and the task actions follow what is
''' selected (adding with a list, editing with one selected task). The task actions on the
''' selected tasks: quick edit, sticky notes, time tracking.
''' </summary>
Public Class MainFormTests
	Implements IDisposable

	Private ReadOnly _folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "mainform-" & Guid.NewGuid().ToString("N"))
	Private ReadOnly _form As MainForm

	Public Sub New()
		SettingsStore.Folder = Me._folder
		Global.AppContext.Settings.Store.Load()
		DataAccess.DbManager.Close()
		Me._form = New MainForm()
		Me._form.Show()
		Application.DoEvents()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		DataAccess.DbManager.Close()
		Me._form.Dispose()
		SettingsStore.Folder = Nothing
		If IO.Directory.Exists(Me._folder) Then IO.Directory.Delete(Me._folder, True)
	End Sub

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
		DataAccess.DbManager.Create(IO.Path.Combine(Me._folder, "main.vdb"))
		Application.DoEvents()
		Xunit.Assert.False(Me._form.pnlNoDatabase.Visible)
		Xunit.Assert.True(Me.IsOn(MainForm.eTasksMenuAction.AddTask))
		Xunit.Assert.False(Me.IsOn(MainForm.eTasksMenuAction.EditTask))

		Dim task As TaskItem2 = DataAccess.DbManager.Handle.Tasks.CreateItem()
		task.TreeGuid = Me._form.SelectedTreeGuid
		task.Name = "write"
		DataModels.ModelTasks.ApplyToItem(task, TaskStateFlags.None)
		Dim grid As ListView = Me._form.uiTaskPane.Grid
		Xunit.Assert.Equal(1, grid.Items.Count)
		grid.Items(0).Selected = True
		Application.DoEvents()
		Xunit.Assert.True(Me.IsOn(MainForm.eTasksMenuAction.EditTask))
		Xunit.Assert.True(Me._form.pnlNotesContainer.Enabled)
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
		Me._form.uiTaskPane.barBtnMultiPercent50.PerformClick()
		For Each task As TaskItem2 In tasks
			Xunit.Assert.Equal(50, DataModels.ModelTasks.GetById(task.Guid).PercentDone)
		Next
	End Sub

	<Fact>
	Public Sub StickyNotesOpenForTheSelectedTasksAndCloseForTheSelectedOne()
		Dim tasks As List(Of TaskItem2) = Me.OpenWithTasks("write", "send")
		Me._form.uiTaskPane.barBtnStickyNote.PerformClick()
		Xunit.Assert.True(tasks.All(Function(task As TaskItem2) DataModels.ModelTasks.u(task.Guid)))

		Dim grid As ListView = Me._form.uiTaskPane.Grid
		grid.Items(1).Selected = False
		Application.DoEvents()
		Dim closed As Guid = Me._form.uiTaskPane.GetSelectedTasks().Single().Guid
		Dim kept As Guid = tasks.Single(Function(task As TaskItem2) task.Guid <> closed).Guid
		Dim close As ActionMenu = Me._form.ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteClose)
		DirectCast(close.Controls(0), DevExpress.XtraBars.BarItem).PerformClick()
		Xunit.Assert.Equal(New Guid() {kept}, tasks.Where(Function(task As TaskItem2) DataModels.ModelTasks.u(task.Guid)).Select(Function(task As TaskItem2) task.Guid).ToArray())
		DataModels.ModelTasks.CloseAllStickyNotes()
	End Sub

	<Fact>
	Public Sub TimeTrackedIsAddedToTheTimeSpent()
		Dim task As TaskItem2 = Me.OpenWithTasks("write")(0)
		Me._form.uiTaskPane.barBtnTimeTracker.PerformClick()
		Threading.Thread.Sleep(1100)
		Me._form.uiTaskPane.barBtnTimeTracker.PerformClick()
		Xunit.Assert.True(DataModels.ModelTasks.GetById(task.Guid).TimeSpent >= TimeSpan.FromSeconds(1))
		Xunit.Assert.False(Me._form.ActionsTaskMenu(MainForm.eTasksMenuAction.StartOrStopTimeTrackingTask).Checked)
	End Sub

End Class
