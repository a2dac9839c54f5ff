Imports System.IO
Imports System.Net
Imports System.Windows.Forms

''' <summary>
''' Sync through the program's own sync code and the sync service stand-in: two database files
''' linked to one storage, each synced through the main window's Sync handler, pass on a task
''' added in one with its reminder and a saved filter with its condition, then the task's new
''' name, then its deletion.
''' </summary>
Public Class SyncTests
	Implements IDisposable

	Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "sync-trip-" & Guid.NewGuid().ToString("N"))
	Private ReadOnly _server As Servers.SyncServer
	Private ReadOnly _form As MainForm

	Public Sub New()
		SettingsStore.Folder = Me._folder
		Global.AppContext.Settings.Store.Load()
		DataAccess.DbManager.Close()
		Me._server = New Servers.SyncServer(0, Path.Combine(Me._folder, "server"))
		Me._server.Start()
		Global.AppContext.Settings.Store.SetValue(Of String)("Servers.Sync", Me._server.Url, False)
		Me._form = New MainForm()
		Me._form.Show()
		Application.DoEvents()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		DataAccess.DbManager.Close()
		Me._form.Dispose()
		AppContext3.Instance.Sync.LogOut()
		Me._server.Dispose()
		SettingsStore.Folder = Nothing
		If Directory.Exists(Me._folder) Then Directory.Delete(Me._folder, True)
	End Sub

	''' <summary>Opens the database file and syncs it as the Sync item does.</summary>
	Private Sub OpenAndSync(ByVal fileName As String)
		DataAccess.DbManager.Open(fileName)
		Me._form.syncMenuSyncClick(Nothing, Nothing)
	End Sub

	<Fact>
	Public Sub TaskAddedRenamedAndDeletedInOneCopyFollowsInTheOther()
		Dim sync As SyncClient = AppContext3.Instance.Sync
		sync.SignUp("ann@example.com", "Ann", "Lee", "secret-1")
		Using client As New WebClient()
			client.DownloadString(CStr(Me._server.Outbox.Last().Attribute("content")))
		End Using
		sync.SignIn("ann@example.com", "secret-1")
		Dim storage As Storage = sync.CreateStorage("Home", Nothing)

		' The first file goes to the storage whole; the second is made a copy of the storage.
		Dim first As String = Path.Combine(Me._folder, "first.vdb")
		Dim second As String = Path.Combine(Me._folder, "second.vdb")
		DataAccess.DbManager.Create(second)
		SyncJob.LinkAsCopy(DataAccess.DbManager.Handle, storage.Id)
		DataAccess.DbManager.Create(first)
		SyncJob.Link(DataAccess.DbManager.Handle, storage.Id, True)

		Dim task As TaskItem2 = DataAccess.DbManager.Handle.Tasks.CreateItem()
		task.TreeGuid = Me._form.SelectedTreeGuid
		task.Name = "write"
		DataModels.ModelTasks.ApplyToItem(task, TaskStateFlags.None)
		Dim reminder As Assignee = DataAccess.DbManager.Handle.Reminders.CreateItem()
		reminder.TaskGuid = task.Guid
		reminder.DateTime = New Date(2024, 6, 1, 9, 0, 0)
		DataAccess.DbManager.Handle.Reminders.InternalTable.AddRange({reminder})
		Dim filter As New FilterState With {.Name = "due soon", .DueDateActive = True}
		filter.DueDate.DateType = FilterDataDatetimeValue2.eDateType.BeforeOrOn
		filter.DueDate.DateValue = New Date(2024, 6, 30)
		DataModels.ModelFilters.ApplyToItem(filter, TaskStateFlags.None)
		Me._form.syncMenuSyncClick(Nothing, Nothing)
		Me.OpenAndSync(second)
		Xunit.Assert.Equal("write", DataModels.ModelTasks.GetById(task.Guid).Name)
		Xunit.Assert.Equal(reminder.DateTime, DataAccess.DbManager.Handle.Reminders.InternalTable(reminder.Guid).DateTime)
		Dim arrived As FilterState = DataModels.ModelFilters.GetById(filter.Guid.Value)
		Xunit.Assert.True(arrived.DueDateActive)
		Xunit.Assert.Equal(New Date(2024, 6, 30), arrived.DueDate.DateValue.Value)

		Me.OpenAndSync(first)
		Dim renamed As TaskItem2 = DataModels.ModelTasks.GetById(task.Guid)
		renamed.Name = "write the report"
		DataModels.ModelTasks.ApplyToItem(renamed, TaskStateFlags.None)
		Me._form.syncMenuSyncClick(Nothing, Nothing)
		Me.OpenAndSync(second)
		Xunit.Assert.Equal("write the report", DataModels.ModelTasks.GetById(task.Guid).Name)

		Me.OpenAndSync(first)
		DataModels.ModelTasks.DeleteItem(task.Guid, Nothing)
		Me._form.syncMenuSyncClick(Nothing, Nothing)
		Me.OpenAndSync(second)
		Xunit.Assert.Null(DataModels.ModelTasks.FindById(task.Guid))
	End Sub

End Class
