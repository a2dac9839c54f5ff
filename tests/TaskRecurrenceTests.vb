Imports System.Windows.Forms
Imports Tellenia.Stdlw.Recurrences

''' <summary>
''' A task's recurrence edited on the task editor's Recurrence tab: it is stored with the task,
''' shows again after the database is reopened, gives the task its next due date when the task is
''' marked done in the main window (after its due day when that is still to come), and is gone
''' once its pattern is removed or the main window's quick edit disables it.
''' </summary>
Public Class TaskRecurrenceTests
	Implements IDisposable

	Private ReadOnly _folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "recurrence-" & Guid.NewGuid().ToString("N"))
	Private ReadOnly _form As MainForm

	Public Sub New()
		SettingsStore.Folder = Me._folder
		Global.AppContext.Settings.Store.Load()
		DataAccess.DbManager.Close()
		Me._form = New MainForm()
		Me._form.Show()
		DataAccess.DbManager.Create(IO.Path.Combine(Me._folder, "main.vdb"))
		Application.DoEvents()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		DataAccess.DbManager.Close()
		Me._form.Dispose()
		SettingsStore.Folder = Nothing
		If IO.Directory.Exists(Me._folder) Then IO.Directory.Delete(Me._folder, True)
	End Sub

	''' <summary>Loads the task into a task editor, lets the test set its recurrence, and stores it (OK).</summary>
	Private Shared Function Edit(ByVal taskGuid As Guid, ByVal change As Action(Of RecurrenceEditor)) As RecurrenceFrequency?
		Using editor As New TaskEditorForm()
			DataModels.ModelTasks.LoadIntoEditor(DataModels.ModelTasks.GetById(taskGuid), editor)
			Dim recurrence As RecurrenceEditor = DirectCast(editor.Controls.Find("uiRecurrenceEditor", True)(0), RecurrenceEditor)
			Dim shown As RecurrenceFrequency? = recurrence.Pattern
			change(recurrence)
			DataModels.ModelTasks.SaveFromEditor(editor, editor.TreeId)
			Return shown
		End Using
	End Function

	Private Function AddTask() As TaskItem2
		Dim task As TaskItem2 = DataAccess.DbManager.Handle.Tasks.CreateItem()
		task.TreeGuid = Me._form.SelectedTreeGuid
		task.Name = "water plants"
		task.DueDate = New Date(2024, 3, 4, 9, 0, 0)
		DataModels.ModelTasks.ApplyToItem(task, TaskStateFlags.None)
		Return task
	End Function

	<Fact>
	Public Sub RecurrenceSetInTheEditorIsKeptAndGivesTheNextDueDateWhenDone()
		Dim task As TaskItem2 = Me.AddTask()
		Edit(task.Guid, Sub(recurrence As RecurrenceEditor)
							recurrence.Pattern = RecurrenceFrequency.Daily
							recurrence.StartDate = New Date(2024, 3, 4)
							recurrence.TimeOfDay = TimeSpan.FromMinutes(450)
						End Sub)

		Dim path As String = DataAccess.DbManager.Handle.ConnectionInfo.DatabasePath
		DataAccess.DbManager.Close()
		DataAccess.DbManager.Open(path)
		Application.DoEvents()
		Dim grid As ListView = Me._form.uiTaskPane.Grid
		grid.Items(0).Selected = True
		Application.DoEvents()
		Me._form.btnMarkTaskDone.PerformClick()

		Dim expected As Date = Date.Today.AddMinutes(450)
		If expected <= Date.Now Then expected = expected.AddDays(1)
		Dim stored As TaskItem2 = DataModels.ModelTasks.GetById(task.Guid)
		Xunit.Assert.False(stored.Done)
		Xunit.Assert.Equal(expected, stored.DueDate.Value)

		Dim shown As RecurrenceFrequency? = Edit(task.Guid, Sub(recurrence As RecurrenceEditor) recurrence.Pattern = Nothing)
		Xunit.Assert.Equal(RecurrenceFrequency.Daily, shown.Value)
		Xunit.Assert.Null(DataModels.ModelRecurrences.OfTask(task.Guid))
	End Sub

	<Fact>
	Public Sub UndoTakesBackTheEditedTaskWithItsRecurrenceAsOneStep()
		Dim task As TaskItem2 = Me.AddTask()
		Edit(task.Guid, Sub(recurrence As RecurrenceEditor)
							recurrence.Pattern = RecurrenceFrequency.Weekly
							recurrence.ParentForm.Controls.Find("uiTaskEditor", True)(0).Controls(0).Controls.OfType(Of TextBox)().First().Text = "water roses"
						End Sub)
		DataModels.ModelManager.Undo()
		Xunit.Assert.Equal("water plants", DataModels.ModelTasks.GetById(task.Guid).Name)
		Xunit.Assert.Null(DataModels.ModelRecurrences.OfTask(task.Guid))
		' The step before took the task's addition: undoing it leaves no task and no recurrence.
		DataModels.ModelManager.Undo()
		Xunit.Assert.Null(DataModels.ModelTasks.FindById(task.Guid))
		Xunit.Assert.Null(DataModels.ModelRecurrences.OfTask(task.Guid))
	End Sub

	<Fact>
	Public Sub DisableRecurrenceEndsTheRecurrenceOfTheSelectedTaskOnly()
		Dim tasks As TaskItem2() = {Me.AddTask(), Me.AddTask()}
		For Each task As TaskItem2 In tasks
			Edit(task.Guid, Sub(recurrence As RecurrenceEditor) recurrence.Pattern = RecurrenceFrequency.Daily)
		Next
		Application.DoEvents()
		Me._form.uiTaskPane.Grid.Items(0).Selected = True
		Application.DoEvents()
		Dim selected As Guid = Me._form.uiTaskPane.GetSelectedTasks().Single().Guid
		' Quick edit is no feature of the unregistered Lite edition: its handler runs, as the item's click would.
		Dim item As DevExpress.XtraBars.BarItem = Me._form.uiTaskPane.barBtnMultiDisableRecurrence
		GetType(MainForm).GetMethod("OnDisableRecurrenceClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Me._form, New Object() {item, New DevExpress.XtraBars.ItemClickEventArgs(item, Nothing)})
		Xunit.Assert.Null(DataModels.ModelRecurrences.OfTask(selected))
		Xunit.Assert.NotNull(DataModels.ModelRecurrences.OfTask(tasks.Single(Function(task As TaskItem2) task.Guid <> selected).Guid))
	End Sub

	<Fact>
	Public Sub TaskDueOnALaterDayMovesOnFromThatDayWhenDone()
		Dim task As TaskItem2 = Me.AddTask()
		task.DueDate = Date.Today.AddDays(7)
		DataModels.ModelTasks.ApplyToItem(task, TaskStateFlags.None)
		Edit(task.Guid, Sub(recurrence As RecurrenceEditor) recurrence.Pattern = RecurrenceFrequency.Daily)
		Application.DoEvents()
		Me._form.uiTaskPane.Grid.Items(0).Selected = True
		Application.DoEvents()
		Me._form.btnMarkTaskDone.PerformClick()
		Xunit.Assert.Equal(Date.Today.AddDays(8), DataModels.ModelTasks.GetById(task.Guid).DueDate.Value.Date)
	End Sub

End Class
