Imports System.Windows.Forms

''' <summary>
''' The main window at the start: with no database it shows the no-database panel and its task
''' actions are off; once a database opens the panel goes, and the task actions follow what is
''' selected (adding with a list, editing with one selected task).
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

	<Fact>
	Public Sub DayViewShowsTheTasksOfItsDayAndMovesOnADay()
		DataAccess.DbManager.Create(IO.Path.Combine(Me._folder, "main.vdb"))
		Dim task As TaskItem2 = DataAccess.DbManager.Handle.Tasks.CreateItem()
		task.TreeGuid = Me._form.SelectedTreeGuid
		task.Name = "dentist"
		task.DueDate = Date.Today.AddHours(10)
		DataModels.ModelTasks.ApplyToItem(task, TaskStateFlags.None)
		Dim calendar As TaskPaneScheduler = Me._form.uiTaskPane.Scheduler

		Me._form.uiActionViewDay.PerformClick()
		Application.DoEvents()
		Xunit.Assert.True(calendar.Visible)
		Xunit.Assert.Equal("dentist", calendar.Items.Cast(Of ListViewItem)().Single(Function(row) row.Tag IsNot Nothing).SubItems(1).Text)

		Me._form.uiActionForward.PerformClick()
		Xunit.Assert.Equal(Date.Today.AddDays(1), calendar.GetVisibleDays().Item1)
		Xunit.Assert.DoesNotContain(calendar.Items.Cast(Of ListViewItem)(), Function(row) row.Tag IsNot Nothing)
	End Sub

	<Fact>
	Public Sub DraggedTreeSplitterIsKeptForTheNextWindow()
		DataAccess.DbManager.Create(IO.Path.Combine(Me._folder, "main.vdb"))
		Me._form.Size = New Drawing.Size(1000, 750)
		Me._form.splitVertical.SplitPosition = 260
		Global.AppContext.Settings.Store.Load()
		Using window As New MainForm()
			Xunit.Assert.Equal(260, window.pnlLeftPanel.Width)
		End Using
	End Sub

End Class
