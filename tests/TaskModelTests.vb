''' <summary>
''' The task model of an open database: the batch dialog adds one task per line that is not blank
''' (whatever ends the line), moving or indenting a task keeps the order of the list's tree, the
''' export writes each task once in tree order with its names encoded (and with no list, ends its
''' wait cursor all the same), a task edited in the task editor keeps its fields
''' after a reload, and one moved to another list there goes to its end with its subtasks.
''' </summary>
Public Class TaskModelTests
	Implements IDisposable

	Private ReadOnly _folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "tasks-" & Guid.NewGuid().ToString("N"))
	Private ReadOnly _list As Guid

	Public Sub New()
		SettingsStore.Folder = Me._folder
		DataAccess.DbManager.Create()
		' Index 0 requires the new database to hold at least one to-do list; every test writes
		' into that first list.
		Me._list = DataModels.ModelTree.ToDoListIds()(0)
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		DataAccess.DbManager.Close()
		SettingsStore.Folder = Nothing
		If IO.Directory.Exists(Me._folder) Then IO.Directory.Delete(Me._folder, True)
	End Sub

	Private Function Names() As List(Of String)
		' Names of the list's tasks in tree order; the Nothing and True arguments are passed as
		' they stand.
		Return DataModels.ModelTasks.TasksInTreeOrder(Me._list, Nothing, Nothing, Nothing, True, True).Select(Function(task) task.Name).ToList()
	End Function

	<Fact>
	Public Sub BatchDialogAddsOneTaskPerLine()
		Using form As New TaskBatchForm()
			' The text mixes CRLF and a bare LF and holds an empty line and a spaces-only line;
			' three tasks are expected, and " read" keeps its leading space, so lines are not
			' trimmed.
			form.SetTasksText("write" & vbCrLf & vbCrLf & "  " & vbCrLf & " read" & vbLf & "call")
			Xunit.Assert.True(DataModels.ModelTasks.AddTasks(form, Me._list, form.ItemData.Length))
		End Using
		Xunit.Assert.Equal({"write", " read", "call"}, Me.Names())
	End Sub

	<Fact>
	Public Sub MovedAndIndentedTasksKeepTheTreeOrder()
		Dim tasks As New List(Of TaskItem2)()
		For Each name As String In {"a", "b", "c"}
			Dim task As TaskItem2 = DataAccess.DbManager.Handle.Tasks.CreateItem()
			task.TreeGuid = Me._list
			task.Name = name
			tasks.Add(task)
		Next
		' All three tasks are stored in one call, in the order a, b, c.
		DataModels.ModelTasks.ApplyToItems(tasks, TaskStateFlags.None)
		Xunit.Assert.Equal({"a", "b", "c"}, Me.Names())
		' With False, c moves one place toward the top, giving a, c, b.
		DataModels.ModelTasks.MoveTasks({tasks(2).Guid}, False)
		Xunit.Assert.Equal({"a", "c", "b"}, Me.Names())
		' Indenting makes c a child of a, the task just above it; since c already follows a, the
		' order stays a, c, b.
		DataModels.ModelTasks.IndentTasks({tasks(2).Guid})
		Xunit.Assert.Equal(tasks(0).Guid, DataModels.ModelTasks.GetById(tasks(2).Guid).ParentGuid.Value)
		Xunit.Assert.Equal({"a", "c", "b"}, Me.Names())
		' Outdenting clears ParentGuid and again leaves the order unchanged.
		DataModels.ModelTasks.OutdentTasks({tasks(2).Guid})
		Xunit.Assert.False(DataModels.ModelTasks.GetById(tasks(2).Guid).ParentGuid.HasValue)
		Xunit.Assert.Equal({"a", "c", "b"}, Me.Names())
	End Sub

	''' <summary>
	''' Stores one task with the normal priority and the first entry of ModelStatuses.a, under
	''' parent when one is given.
	''' </summary>
	Private Function AddTask(ByVal name As String, ByVal parent As TaskItem2) As TaskItem2
		Dim task As TaskItem2 = DataAccess.DbManager.Handle.Tasks.CreateItem()
		task.TreeGuid = Me._list
		task.Name = name
		task.PriorityGuid = DataModels.ModelPriorities.GetNormalGuid().Value
		task.StatusGuid = DataModels.ModelStatuses.a().First().Guid
		If parent IsNot Nothing Then task.ParentGuid = parent.Guid
		DataModels.ModelTasks.ApplyToItems({task}, TaskStateFlags.None)
		Return task
	End Function

	<Fact>
	Public Sub ExportWritesEachTaskOnceInTreeOrder()
		Dim first As TaskItem2 = Me.AddTask("export-first", Nothing)
		Me.AddTask("export-third", Nothing)
		' export-second is added last but as a child of export-first, so tree order puts it
		' between first and third, unlike insertion order.
		Me.AddTask("export-second", first)
		Dim context As ContextInfo = DataAccess.DbManager.Handle.Contexts.CreateItem()
		' The context name holds &, < and >, so the export must escape them.
		context.Name = "R&D <lab>"
		DataModels.ModelContexts.ApplyToItem(context, TaskStateFlags.None)
		first = DataModels.ModelTasks.GetById(first.Guid)
		first.ContextGuid = context.Guid
		DataModels.ModelTasks.ApplyToItem(first, TaskStateFlags.None)
		Dim file As String = IO.Path.Combine(Me._folder, "export.xml")
		Xunit.Assert.True(DataModels.ModelTasks.ExportToFile(file, Nothing))
		Dim text As String = IO.File.ReadAllText(file)
		Xunit.Assert.Contains("R&amp;D &lt;lab&gt;", text)
		Xunit.Assert.DoesNotContain("<lab>", text)
		Dim names As String() = {"export-first", "export-second", "export-third"}
		For Each name As String In names
			' Each name is used as a regex pattern; "-" outside a character class is literal, and
			' no name is part of another, so a count of 1 means the task was written once.
			Xunit.Assert.Equal(1, System.Text.RegularExpressions.Regex.Matches(text, name).Count)
		Next
		' Sorting the names by where they first appear in the text must return the same array,
		' i.e. first, second, third.
		Xunit.Assert.Equal(names, names.OrderBy(Function(name) text.IndexOf(name)).ToArray())
	End Sub

	<Fact>
	Public Sub ExportWithNoListsEndsItsWaitCursor()
		' Deleting the only list leaves nothing to export, so ExportToFile returns False.
		DataModels.ModelTree.DeleteItems({Me._list}, Nothing)
		Xunit.Assert.False(DataModels.ModelTasks.ExportToFile(IO.Path.Combine(Me._folder, "empty.xml"), Nothing))
		ListRefresher.DoWaitCursor(False)
		ListRefresher.DoNormalCursor()
		' After the failed export and one more wait and normal cursor pair, the current cursor
		' must be the default one.
		Xunit.Assert.Same(Windows.Forms.Cursors.Default, Windows.Forms.Cursor.Current)
	End Sub

	<Fact>
	Public Sub TaskEditedInTheEditorKeepsItsFieldsAfterReload()
		Dim task As TaskItem2 = Me.AddTask("plan", Nothing)
		Dim priority As Guid = DataModels.ModelPriorities.a().Last().Guid
		Dim hideUntil As New Date(2024, 4, 30, 8, 15, 0)
		task = DataModels.ModelTasks.GetById(task.Guid)
		task.StartDate = New Date(2024, 5, 1)
		task.DueDate = New Date(2024, 5, 3)
		task.PriorityGuid = priority
		task.PercentDone = 40
		task.TimeEstimate = TimeSpan.FromMinutes(90)
		' HideUntil is set by its column through SetPropertyValue and SetField, and read back
		' below with GetValue.
		task.SetPropertyValue(ColumnFormatterBase(Of TaskItem2).Columns.HideUntil)
		task.SetField(ColumnFormatterBase(Of TaskItem2).Columns.HideUntil, hideUntil)
		DataModels.ModelTasks.ApplyToItem(task, TaskStateFlags.None)
		Using editor As New TaskEditorForm()
			' The first TextBox in the editor's first control is taken as the name box;
			' SaveFromEditor writes back into the same list through editor.TreeId.
			DataModels.ModelTasks.LoadIntoEditor(DataModels.ModelTasks.GetById(task.Guid), editor)
			editor.uiTaskEditor.Controls(0).Controls.OfType(Of Windows.Forms.TextBox)().First().Text = "plan B"
			DataModels.ModelTasks.SaveFromEditor(editor, editor.TreeId)
		End Using
		Dim path As String = DataAccess.DbManager.Handle.ConnectionInfo.DatabasePath
		' Closing and reopening from the file's path makes every assert below read what was
		' written, not what is held in memory.
		DataAccess.DbManager.Close()
		DataAccess.DbManager.Open(path)
		Dim stored As TaskItem2 = DataModels.ModelTasks.GetById(task.Guid)
		Xunit.Assert.Equal("plan B", stored.Name)
		Xunit.Assert.Equal(Me._list, stored.TreeGuid.Value)
		Xunit.Assert.Equal(New Date(2024, 5, 1), stored.StartDate.Value)
		Xunit.Assert.Equal(New Date(2024, 5, 3), stored.DueDate.Value)
		Xunit.Assert.Equal(hideUntil, stored.GetValue(Of Date?)(ColumnFormatterBase(Of TaskItem2).Columns.HideUntil).Value)
		Xunit.Assert.Equal(priority, stored.PriorityGuid)
		Xunit.Assert.Equal(40, stored.PercentDone)
		Xunit.Assert.Equal(TimeSpan.FromMinutes(90), stored.TimeEstimate)
	End Sub

	<Fact>
	Public Sub TaskMovedToAnotherListInTheEditorGoesToItsEnd()
		Dim moved As TaskItem2 = Me.AddTask("move me", Nothing)
		Dim subtask As TaskItem2 = Me.AddTask("and me", moved)
		Dim other As TreeItem = DataAccess.DbManager.Handle.Tree.CreateItem()
		other.Name = "other"
		DataModels.ModelTree.ApplyToItem(other, TaskStateFlags.None)
		For Each name As String In {"first", "second"}
			Dim task As TaskItem2 = DataAccess.DbManager.Handle.Tasks.CreateItem()
			task.TreeGuid = other.Guid
			task.Name = name
			DataModels.ModelTasks.ApplyToItem(task, TaskStateFlags.None)
		Next
		Using editor As New TaskEditorForm()
			DataModels.ModelTasks.LoadIntoEditor(DataModels.ModelTasks.GetById(moved.Guid), editor)
			' Saving with the other list's id moves the task there.
			DataModels.ModelTasks.SaveFromEditor(editor, other.Guid)
		End Using
		' The moved task goes after the two tasks already in the other list, and its subtask
		' follows it.
		Xunit.Assert.Equal({"first", "second", "move me", "and me"}, DataModels.ModelTasks.TasksInTreeOrder(other.Guid, Nothing, Nothing, Nothing, True, True).Select(Function(task) task.Name).ToArray())
		' The subtask keeps moved as its parent after the move.
		Xunit.Assert.Equal(moved.Guid, DataModels.ModelTasks.GetById(subtask.Guid).ParentGuid)
	End Sub

End Class
