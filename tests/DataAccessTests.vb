''' <summary>
''' The open database: a new database file goes to the settings folder, the data models' stores
''' follow it once it is loaded, and closing it unloads it.
''' </summary>
Public Class DataAccessTests
	Implements IDisposable

	Private ReadOnly _folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "db-" & Guid.NewGuid().ToString("N"))

	Public Sub New()
		SettingsStore.Folder = Me._folder
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		DataAccess.DbManager.Close()
		SettingsStore.Folder = Nothing
		If IO.Directory.Exists(Me._folder) Then IO.Directory.Delete(Me._folder, True)
	End Sub

	<Fact>
	Public Sub StoresFollowTheDatabaseBetweenLoadAndUnload()
		Dim loaded As Integer = 0
		Dim openWhileUnloading As Boolean = False
		Dim onLoaded As EventHandler = Sub(sender, e) loaded += 1
		Dim onUnloaded As EventHandler = Sub(sender, e) openWhileUnloading = DataAccess.DbManager.IsRepositoryOpen
		Dim relayed As New HashSet(Of Guid)()
		Dim onChanged As EventHandler(Of ChangeSet3) = Sub(sender, e) relayed.UnionWith(e.Items.Keys)
		AddHandler DbManager.UiEvents.b, onLoaded
		AddHandler DbManager.UiEvents.e, onUnloaded
		AddHandler DataModels.ModelPriorities.ItemsChanged, onChanged
		Try
			Xunit.Assert.False(DataAccess.DbManager.IsRepositoryOpen)
			DataAccess.DbManager.Create()
			Xunit.Assert.True(DataAccess.DbManager.IsRepositoryOpen)
			Xunit.Assert.Equal(1, loaded)
			Xunit.Assert.Equal(Me._folder, IO.Path.GetDirectoryName(DataAccess.DbManager.Handle.ConnectionInfo.DatabasePath))
			' A row stored straight into the table reaches the store's listeners once loaded.
			Dim priorities As ColorPalette = DataAccess.DbManager.Handle.Priorities
			Dim added As PriorityInfo = priorities.CreateItem()
			added.Name = "urgent"
			priorities.InternalTable.AddRange({added})
			Xunit.Assert.Contains(added.Guid, relayed)
			DataAccess.DbManager.Close()
			Xunit.Assert.True(openWhileUnloading)
			Xunit.Assert.False(DataAccess.DbManager.IsRepositoryOpen)
			Xunit.Assert.Null(DataAccess.DbManager.Handle)
		Finally
			RemoveHandler DbManager.UiEvents.b, onLoaded
			RemoveHandler DbManager.UiEvents.e, onUnloaded
			RemoveHandler DataModels.ModelPriorities.ItemsChanged, onChanged
		End Try
	End Sub

End Class
