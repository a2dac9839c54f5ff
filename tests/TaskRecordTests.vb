Imports VistaDB.Provider

''' <summary>
''' The program's records on a database file built by the schema upgrade: a task's fields survive
''' a save and a reload, and the settings table's columns stand where the file has them.
''' </summary>
Public Class TaskRecordTests
	Implements IDisposable

	Private ReadOnly _fileName As String = IO.Path.Combine(IO.Path.GetTempPath(), "tasks-" & Guid.NewGuid().ToString("N") & ".vdb")

	Public Sub New()
		' The schema upgrade builds a new file for each test instance, and Dispose deletes it.
		SchemaUpgradeRunner.CreateDatabase(Me._fileName, New MigrationLog())
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		If IO.File.Exists(Me._fileName) Then IO.File.Delete(Me._fileName)
	End Sub

	<Fact>
	Public Sub TaskFieldsSurviveSaveAndReload()
		Dim key As Guid
		Dim list As Guid
		Dim context As Guid = Guid.NewGuid()
		Dim due As New Date(2024, 3, 5, 14, 30, 0)
		Dim note As Byte() = {1, 2, 3}
		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(Me._fileName)
			Dim repository As New ConnectionContext(connection)
			' First requires that the new file already holds at least one tree item.
			list = repository.Tree.First().Guid
			Dim task As TaskItem2 = repository.Tasks.CreateItem()
			task.TreeGuid = list
			task.Name = "write report"
			task.Done = True
			task.DueDate = due
			task.ContextGuid = context
			task.TimeEstimate = TimeSpan.FromMinutes(90)
			task.PercentDone = 40
			task.Note.SetData(note, "report")
			key = task.Guid
			' AddRange writes the row; leaving the Using closes the connection, so the second
			' block reads from a freshly opened file.
			repository.Tasks.InternalTable.AddRange({task})
		End Using
		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(Me._fileName)
			' The task is read back by its key through the table's indexer.
			Dim task As TaskItem2 = New ConnectionContext(connection).Tasks.InternalTable(key)
			Xunit.Assert.Equal(list, task.TreeGuid)
			Xunit.Assert.Equal("write report", task.Name)
			Xunit.Assert.True(task.Done)
			Xunit.Assert.Equal(due, task.DueDate.Value)
			' StartDate was never set, so it must come back as Nothing.
			Xunit.Assert.Null(task.StartDate)
			Xunit.Assert.Equal(context, task.ContextGuid.Value)
			Xunit.Assert.Equal(TimeSpan.FromMinutes(90), task.TimeEstimate)
			Xunit.Assert.Equal(40, task.PercentDone)
			' The note's bytes and its text are both stored and must match what SetData was given.
			Xunit.Assert.Equal(note, task.Note.Data)
			Xunit.Assert.Equal("report", task.Note.Text)
			' A task just loaded from the file must not count as changed.
			Xunit.Assert.False(task.IsDirty)
		End Using
	End Sub

	<Fact>
	Public Sub SettingsColumnsStandWhereTheFileHasThem()
		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(Me._fileName)
			Dim settings As SettingsEntity = New ConnectionContext(connection).Settings
			Dim stored As IList(Of VistaDB.VistaDBColumn) = connection.GetColumns(settings.Name)
			' Equal counts plus the name check below mean no column is missing or extra.
			Xunit.Assert.Equal(stored.Count, settings.Columns.Count)
			For Each column As IColumn In settings.Columns
				' Each column's Index must point at the stored column of the same name, so the
				' program reads each value from the column that holds it.
				Xunit.Assert.Equal(stored(column.Index).Name, column.Name)
			Next
			' In a new file this setting reads as False.
			Xunit.Assert.False(settings.GetData().RecurrenceApplyImmediate)
		End Using
	End Sub

End Class
