''' <summary>
''' Saved filters: the criteria of a filter kept in the database come back when it is read again
''' (also after the file is reopened and after the filter is saved with fewer criteria), and a
''' filter's due date criterion selects the tasks an export of the list gathers.
''' </summary>
Public Class SavedFilterTests
	Implements IDisposable

	''' <summary>
	''' xUnit builds a new instance for each test, so each test gets its own folder. Dispose removes
	''' it.
	''' </summary>
	Private ReadOnly _folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "filters-" & Guid.NewGuid().ToString("N"))
	Private ReadOnly _list As Guid

	''' <summary>
	''' The settings folder is set before the database is created. The first list id is kept so that
	''' AddTask can attach tasks to it.
	''' </summary>
	Public Sub New()
		SettingsStore.Folder = Me._folder
		DataAccess.DbManager.Create()
		Me._list = DataModels.ModelTree.ToDoListIds()(0)
	End Sub

	''' <summary>
	''' The database is closed before its folder is deleted, and the shared settings folder is reset
	''' so it does not point at the removed folder.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		DataAccess.DbManager.Close()
		SettingsStore.Folder = Nothing
		If IO.Directory.Exists(Me._folder) Then IO.Directory.Delete(Me._folder, True)
	End Sub

	<Fact>
	Public Sub CriteriaSurviveSaveAndReload()
		' TimeEstimate, TimeSpent and StartDate are left inactive, and the reload checks that they
		' stay that way.
		Dim state As New FilterState With {.Name = "due soon", .DueDateActive = True, .TimeLeftActive = True, .PercentDoneActive = True,
			.RecurrenceActive = True, .IncludeUnspecifiedDates = True}
		state.DueDate.DateType = FilterDataDatetimeValue2.eDateType.BeforeOrOn
		state.DueDate.DateValue = New Date(2024, 6, 30)
		state.TimeLeft.Condition = FilterConditions.eFilterCondition.LowerOrEqual
		state.TimeLeft.TimeSpan = TimeSpan.FromHours(2)
		state.PercentDone.Condition = FilterConditions.eFilterCondition.HigherOrEqual
		state.PercentDone.PercentValue = 50
		' Has is set to False while RecurrenceActive is True. The reload must return both values
		' separately, so a false here has to survive as false.
		state.Recurrence.Has = False
		' Saving the state gives it the Guid that the reads below look it up by.
		DataModels.ModelFilters.ApplyToItem(state, TaskStateFlags.None)

		' Closing and reopening the same path makes GetById read the filter from the file.
		Dim path As String = DataAccess.DbManager.Handle.ConnectionInfo.DatabasePath
		DataAccess.DbManager.Close()
		DataAccess.DbManager.Open(path)
		Dim loaded As FilterState = DataModels.ModelFilters.GetById(state.Guid.Value)
		Xunit.Assert.Equal("due soon", loaded.Name)
		Xunit.Assert.True(loaded.DueDateActive AndAlso loaded.IncludeUnspecifiedDates)
		Xunit.Assert.Equal(FilterDataDatetimeValue2.eDateType.BeforeOrOn, loaded.DueDate.DateType)
		Xunit.Assert.Equal(New Date(2024, 6, 30), loaded.DueDate.DateValue.Value)
		Xunit.Assert.True(loaded.TimeLeftActive)
		Xunit.Assert.Equal(FilterConditions.eFilterCondition.LowerOrEqual, loaded.TimeLeft.Condition)
		Xunit.Assert.Equal(TimeSpan.FromHours(2), loaded.TimeLeft.TimeSpan)
		Xunit.Assert.False(loaded.TimeEstimateActive OrElse loaded.TimeSpentActive OrElse loaded.StartDateActive)
		Xunit.Assert.Equal(50, loaded.PercentDone.PercentValue)
		Xunit.Assert.True(loaded.RecurrenceActive AndAlso Not loaded.Recurrence.Has)

		' The filter is saved again with one criterion switched off. The re-read shows that
		' criterion off while DueDate stays active.
		loaded.TimeLeftActive = False
		DataModels.ModelFilters.ApplyToItem(loaded, TaskStateFlags.None)
		Dim again As FilterState = DataModels.ModelFilters.GetById(state.Guid.Value)
		Xunit.Assert.False(again.TimeLeftActive)
		Xunit.Assert.True(again.DueDateActive)
		Xunit.Assert.Equal(1, DataModels.ModelFilters.a().Count())
	End Sub

	''' <summary>
	''' Each task is created from the Tasks table, attached to the test list, and saved through
	''' ApplyToItems.
	''' </summary>
	Private Sub AddTask(ByVal name As String, ByVal due As Date?)
		Dim task As TaskItem2 = DataAccess.DbManager.Handle.Tasks.CreateItem()
		task.TreeGuid = Me._list
		task.Name = name
		task.DueDate = due
		DataModels.ModelTasks.ApplyToItems({task}, TaskStateFlags.None)
	End Sub

	''' <summary>The names of the tasks an export of the list writes, with the saved filters given.</summary>
	Private Function ExportedNames(ByVal filterIds As Guid()) As String
		' Each call writes a fresh CSV file inside the test folder, which Dispose deletes.
		Dim file As String = IO.Path.Combine(Me._folder, Guid.NewGuid().ToString("N") & ".csv")
		' FilterUsed follows whether any ids are given, so an empty array gives an unfiltered
		' export.
		Dim options As New ExportOptions With {.a = {Me._list}, .b = Tellenia.eMain_ViewMode.SelectedLog, .h = {CObj(TaskColumns.eColumns.Name)},
			.ac = Tellenia.eExportFormat.CSV, .ad = file, .FilterIDs = filterIds, .FilterUsed = filterIds.Length > 0}
		Xunit.Assert.True(DataModels.ModelTasks.ExportTasks(options))
		Dim text As String = IO.File.ReadAllText(file)
		' The three known names are reported in a fixed order, whatever order the export writes
		' its rows in.
		Return String.Join(",", {"due today", "due later", "no due date"}.Where(Function(name) text.Contains(name)))
	End Function

	<Fact>
	Public Sub DueDateFilterSelectsTheMatchingTasks()
		' Only the task due today at 09:00 falls in this week. The task 40 days away does not, and
		' the task with no date is left out because IncludeUnspecifiedDates stays off.
		Me.AddTask("due today", Date.Today.AddHours(9))
		Me.AddTask("due later", Date.Today.AddDays(40))
		Me.AddTask("no due date", Nothing)
		Dim state As New FilterState With {.Name = "due this week", .DueDateActive = True}
		state.DueDate.DateType = FilterDataDatetimeValue2.eDateType.ThisWeek
		DataModels.ModelFilters.ApplyToItem(state, TaskStateFlags.None)

		Xunit.Assert.Equal("due today", Me.ExportedNames({state.Guid.Value}))
		' With no filters, the export contains all three tasks.
		Xunit.Assert.Equal("due today,due later,no due date", Me.ExportedNames(New Guid() {}))
	End Sub

End Class
