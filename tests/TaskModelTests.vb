''' <summary>
''' The task model of an open database: the batch dialog adds one task per line that is not blank,
''' and moving or indenting a task keeps the order of the list's tree.
''' </summary>
Public Class TaskModelTests
	Implements IDisposable

	Private ReadOnly _folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "tasks-" & Guid.NewGuid().ToString("N"))
	Private ReadOnly _list As Guid

	Public Sub New()
		SettingsStore.Folder = Me._folder
		DataAccess.DbManager.Create()
		Me._list = DataModels.ModelTree.o()(0)
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		DataAccess.DbManager.Close()
		SettingsStore.Folder = Nothing
		If IO.Directory.Exists(Me._folder) Then IO.Directory.Delete(Me._folder, True)
	End Sub

	Private Function Names() As List(Of String)
		Return DataModels.ModelTasks.ch(Me._list, Nothing, Nothing, Nothing, True, True).Select(Function(task) task.Name).ToList()
	End Function

	<Fact>
	Public Sub BatchDialogAddsOneTaskPerLine()
		Using form As New TaskBatchForm()
			form.SetTasksText("write" & vbCrLf & vbCrLf & "  " & vbCrLf & " read" & vbCrLf & "call")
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
		DataModels.ModelTasks.ApplyToItems(tasks, TaskStateFlags.None)
		Xunit.Assert.Equal({"a", "b", "c"}, Me.Names())
		DataModels.ModelTasks.MoveTasks({tasks(2).Guid}, False)
		Xunit.Assert.Equal({"a", "c", "b"}, Me.Names())
		DataModels.ModelTasks.IndentTasks({tasks(2).Guid})
		Xunit.Assert.Equal(tasks(0).Guid, DataModels.ModelTasks.GetById(tasks(2).Guid).ParentGuid.Value)
		Xunit.Assert.Equal({"a", "c", "b"}, Me.Names())
		DataModels.ModelTasks.OutdentTasks({tasks(2).Guid})
		Xunit.Assert.False(DataModels.ModelTasks.GetById(tasks(2).Guid).ParentGuid.HasValue)
		Xunit.Assert.Equal({"a", "c", "b"}, Me.Names())
	End Sub

End Class
