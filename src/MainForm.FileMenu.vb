Imports System.IO
Imports DevExpress.XtraBars

''' <summary>
''' The handlers of the File menu (InitializeFileMenu): new, open, back up, move and deploy the
''' database, its information, import, print and export, options, hiding to the tray and exit;
''' and what the window shows when a database has been opened or closed.
''' </summary>
Partial Friend Class MainForm
	Inherits FormBase

	''' <summary>The actions of the File menu, one entry per eFileMenuAction value (built by InitializeFileMenu).</summary>
	Friend WithEvents ActionsFileMenu As ActionMenu

	''' <summary>The extension of the program's database files.</summary>
	Private Const DatabaseExtension As String = ".vdb"

	''' <summary>The file filter of the database dialogs.</summary>
	Private Const DatabaseFileFilter As String = "Database files (*.vdb)|*.vdb|All files (*.*)|*.*"

#Region " Default database "

	''' <summary>
	''' The database the program opens at its start (the options' default database).
	''' </summary>
	Public Property DefaultDatabase As String
		Get
			Return AppContext.Settings.Options.General.DefaultDatabase
		End Get
		Set(ByVal value As String)
			AppContext.Settings.Options.General.DefaultDatabase = value
		End Set
	End Property

#End Region

#Region " New database "

	''' <summary>
	''' New database from a sample or template: the user picks a database file to start from and
	''' where the new one goes; the new file is a copy of the template, opened (and upgraded) as
	''' any database.
	''' </summary>
	Private Sub fileMenuNewSampleOrTemplateDatabaseClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim template As String
		Using dialog As New OpenFileDialog() With {.Filter = DatabaseFileFilter, .CheckFileExists = True, .Title = "Choose the sample or template database"}
			If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
			template = dialog.FileName
		End Using

		Dim target As String = Me.AskNewDatabasePath()
		If target Is Nothing Then Return
		If String.Equals(Path.GetFullPath(target), Path.GetFullPath(template), StringComparison.OrdinalIgnoreCase) Then
			MessageService.a(Me).ShowExclamation("The new database must be another file than the template.", Nothing)
			Return
		End If

		Me.RunDatabaseCommand(Sub()
								  DataAccess.DbManager.Close()
								  File.Copy(template, target, True)
								  DataAccess.DbManager.Open(target)
							  End Sub)
	End Sub

	''' <summary>New blank database: a new file at the newest schema version where the user says, opened at once.</summary>
	Private Sub fileMenuNewDatabaseClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim target As String = Me.AskNewDatabasePath()
		If target Is Nothing Then Return
		Me.RunDatabaseCommand(Sub()
								  DataAccess.DbManager.Close()
								  ' The save dialog asked before an existing file is replaced.
								  If File.Exists(target) Then File.Delete(target)
								  DataAccess.DbManager.Create(target)
							  End Sub)
	End Sub

	''' <summary>The older no-database panel's New button: the same as the File menu's new database.</summary>
	Private Sub OnNewDatabaseButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles _newDatabaseButton.Click
		Me.fileMenuNewDatabaseClick(sender, New ItemClickEventArgs(Nothing, Nothing))
	End Sub

	''' <summary>The older no-database panel's Open button: the same as the File menu's browse for a database.</summary>
	Private Sub OnOpenDatabaseButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles _openDatabaseButton.Click
		Me.fileMenuBrowseForDatabaseClick(sender, New ItemClickEventArgs(Nothing, Nothing))
	End Sub

	''' <summary>Asks where a new database goes (in the settings folder by default); Nothing when the user cancels.</summary>
	Private Function AskNewDatabasePath() As String
		Dim proposed As String = DbManager.DefaultDatabasePath
		Using dialog As New SaveFileDialog() With {.Filter = DatabaseFileFilter, .DefaultExt = DatabaseExtension, .AddExtension = True, .OverwritePrompt = True,
												   .InitialDirectory = Path.GetDirectoryName(proposed), .FileName = Path.GetFileName(proposed), .Title = "New database"}
			If dialog.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
			Dim target As String = dialog.FileName
			If DataAccess.DbManager.IsRepositoryOpen AndAlso String.Equals(Path.GetFullPath(target), Path.GetFullPath(DataAccess.DbManager.Handle.ConnectionInfo.DatabasePath), StringComparison.OrdinalIgnoreCase) Then
				MessageService.a(Me).ShowExclamation("The database is open; choose another file.", Nothing)
				Return Nothing
			End If
			Return target
		End Using
	End Function

#End Region

#Region " Open database "

	''' <summary>Opens a database file the user picks.</summary>
	Private Sub fileMenuBrowseForDatabaseClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim fileName As String
		Using dialog As New OpenFileDialog() With {.Filter = DatabaseFileFilter, .CheckFileExists = True, .Title = "Open database"}
			Dim current As String = If(DataAccess.DbManager.IsRepositoryOpen, DataAccess.DbManager.Handle.ConnectionInfo.DatabasePath, Me.DefaultDatabase)
			If Not String.IsNullOrEmpty(current) Then dialog.InitialDirectory = Path.GetDirectoryName(Path.GetFullPath(current))
			If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
			fileName = dialog.FileName
		End Using
		Me.OpenDatabaseFile(fileName)
	End Sub

	''' <summary>
	''' Opens a recently used database: the path the clicked item carries (its tag), or else the
	''' database opened last.
	''' </summary>
	Private Sub fileMenuOpenRecentDatabaseClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim fileName As String = Nothing
		Dim item As BarItem = TryCast(sender, BarItem)
		If item IsNot Nothing Then
			If TypeOf item.Tag Is String Then
				fileName = DirectCast(item.Tag, String)
			ElseIf TypeOf item.Tag Is BarItemTag Then
				fileName = DirectCast(item.Tag, BarItemTag).Name
			End If
		End If
		If String.IsNullOrEmpty(fileName) Then fileName = AppContext.Settings.General.LastDatabase
		If String.IsNullOrEmpty(fileName) OrElse Not File.Exists(fileName) Then
			MessageService.a(Me).ShowExclamation("The database file is not there: " & fileName, Nothing)
			Return
		End If
		Me.OpenDatabaseFile(fileName)
	End Sub

	''' <summary>
	''' Opens a database kept in the cloud: the storage wizard signs in and picks the storage, a new
	''' database file is made for it and the storage pulled into it; the database is then shown.
	''' </summary>
	Private Sub fileMenuOpenCloudDatabaseClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Using wizard As New StorageSetupWizard()
			If wizard.ShowDialog(Me) = DialogResult.OK AndAlso wizard.SelectedStorage IsNot Nothing Then Me.OpenCloudDatabase(wizard.SelectedStorage)
		End Using
		If DataAccess.DbManager.IsRepositoryOpen Then Me.ShowOpenedDatabase() Else Me.ShowNoDatabase(Nothing)
	End Sub

	''' <summary>
	''' Opens the database file (upgrading an older one first: UpgradeDatabaseFile) and shows it; when
	''' the upgrade is cancelled the database open before stays open.
	''' </summary>
	Private Sub OpenDatabaseFile(ByVal fileName As String)
		If DataAccess.DbManager.IsRepositoryOpen AndAlso String.Equals(Path.GetFullPath(fileName), Path.GetFullPath(DataAccess.DbManager.Handle.ConnectionInfo.DatabasePath), StringComparison.OrdinalIgnoreCase) Then
			Me.ShowOpenedDatabase()
			Return
		End If
		Me.RunDatabaseCommand(Sub() If Me.UpgradeDatabaseFile(fileName) Then DataAccess.DbManager.Open(fileName))
	End Sub

	''' <summary>
	''' Brings an older database file to the newest version while the loading dialog shows its steps
	''' and offers Cancel; False when cancelled, the file then at the version of the last step done.
	''' A file at the newest version has nothing to do; one at version 0 is left to Open, which refuses it.
	''' </summary>
	Private Function UpgradeDatabaseFile(ByVal fileName As String) As Boolean
		Dim reached As SchemaVersion
		Using connection As VistaDB.Provider.VistaDBConnection = VistaDB.Provider.VistaDBConnection.OpenDatabase(fileName)
			reached = New SchemaEditor(connection).StoredVersion
		End Using
		If reached.Number = 0 OrElse reached >= SchemaUpgradeRunner.NewestVersion Then Return True
		Me.RunWithLoadingDialog(LoadingMode.WithTitle, True,
			Sub(dialog) reached = SchemaUpgradeRunner.Upgrade(fileName, New MigrationLog(), dialog.Progress, dialog.CancelToken))
		If reached >= SchemaUpgradeRunner.NewestVersion Then Return True
		MessageService.a(Me).ShowExclamation("The upgrade was cancelled: the database stays at version " & reached.ToString() & " and was not opened.", Nothing)
		Return False
	End Function

	''' <summary>
	''' Runs long work while the loading dialog shows over the window: on a worker thread when
	''' inBackground (the dialog then shows the progress the work reports and takes its Cancel), else
	''' on this thread once the dialog shows (work that changes what the window shows). What the work
	''' throws is thrown on here once the dialog has closed.
	''' </summary>
	Private Sub RunWithLoadingDialog(ByVal mode As LoadingMode, ByVal inBackground As Boolean, ByVal work As Action(Of LoadingDialog))
		Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
		Using dialog As LoadingDialog = LoadingDialog.CreateDefault(mode)
			Dim run As Action = Sub()
									Try
										work(dialog)
									Catch ex As Exception
										failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
									Finally
										dialog.BeginInvoke(New Action(AddressOf dialog.CloseFromCode))
									End Try
								End Sub
			dialog.ShowWithCallback(Me, Sub()
											If inBackground Then
												Task.Run(run)
											Else
												' Work on this thread keeps it till it ends: the dialog is drawn first.
												Application.DoEvents()
												run()
											End If
										End Sub)
		End Using
		If failure IsNot Nothing Then failure.Throw()
	End Sub

	''' <summary>
	''' Runs a command that closes and opens databases, with the opening panel shown meanwhile,
	''' then shows the database open afterwards (or the no-database panel with the reason).
	''' </summary>
	Private Sub RunDatabaseCommand(ByVal command As Action)
		Dim failure As Exception = Nothing
		Me.pnlOpeningDatabase.Visible = True
		Me.pnlOpeningDatabase.BringToFront()
		Me.pnlOpeningDatabase.Refresh()
		ListRefresher.DoWaitCursor(False)
		Try
			command()
		Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is DatabaseException OrElse TypeOf ex Is Data.Common.DbException OrElse TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is ArgumentException
			Logger.LogException("Database command failed", ex)
			failure = ex
		Finally
			ListRefresher.DoNormalCursor()
			Me.pnlOpeningDatabase.Visible = False
		End Try

		If DataAccess.DbManager.IsRepositoryOpen Then
			Me.ShowOpenedDatabase()
		Else
			Me.ShowNoDatabase(If(failure Is Nothing, Nothing, failure.Message))
		End If
		If failure IsNot Nothing Then
			MessageService.a(Me).g("The database could not be opened or written.", failure.Message, Nothing)
		End If
	End Sub

	''' <summary>
	''' Shows the open database: the no-database panel goes, the tree is filled and its list
	''' selected, and the menus and the content follow.
	''' </summary>
	Private Sub ShowOpenedDatabase()
		Me.pnlOpeningDatabase.Visible = False
		Me.pnlNoDatabase.Visible = False
		Me.ReloadTree()
		Me.SelectedTreeGuid = Me.uxTreeView.SelectedTreeGuid
		Me.RefreshTaskView(True, Nothing, Nothing)
		Me.UpdateViewModeMenu()
		Me.WireFilterMenu()
		Me.RebuildFilterMenu()
		Me.UpdateUndoRedoMenu()
		Me.RefreshContent()
	End Sub

	''' <summary>Shows that no database is open, with the reason when one is given.</summary>
	Private Sub ShowNoDatabase(ByVal reason As String)
		Me.ResetTreeView()
		Me.SelectedTreeGuid = Nothing
		Me.lblNoDatabaseOpenedReason.Text = If(reason, String.Empty)
		Me.pnlNoDatabase.Visible = True
		Me.pnlNoDatabase.BringToFront()
		Me.UpdateTaskMenuState(True, Nothing, Nothing)
		Me.RebuildFilterMenu()
		Me.UpdateUndoRedoMenu()
	End Sub

	''' <summary>The path of the open database; a message and Nothing when none is open.</summary>
	Private Function OpenDatabasePath() As String
		If Not DataAccess.DbManager.IsRepositoryOpen Then
			MessageService.a(Me).ShowExclamation("No database is open.", Nothing)
			Return Nothing
		End If
		Return DataAccess.DbManager.Handle.ConnectionInfo.DatabasePath
	End Function

#End Region

#Region " Back up, move, deploy, information "

	''' <summary>Copies the open database file to a file the user names.</summary>
	Private Sub fileMenuBackupDatabaseToClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim source As String = Me.OpenDatabasePath()
		If source Is Nothing Then Return
		Using dialog As New SaveFileDialog() With {.Filter = DatabaseFileFilter, .DefaultExt = DatabaseExtension, .AddExtension = True, .OverwritePrompt = True,
												   .FileName = Path.GetFileNameWithoutExtension(source) & " " & Date.Now.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & DatabaseExtension,
												   .Title = "Back up the database to"}
			If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
			If String.Equals(Path.GetFullPath(dialog.FileName), Path.GetFullPath(source), StringComparison.OrdinalIgnoreCase) Then Return
			Try
				File.Copy(source, dialog.FileName, True)
				MessageService.a(Me).a("The database was backed up to " & dialog.FileName, Nothing)
			Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
				MessageService.a(Me).g("The database could not be backed up.", ex.Message, Nothing)
			End Try
		End Using
	End Sub

	''' <summary>
	''' Moves the open database file to a place the user names and opens it there; the default
	''' database follows it.
	''' </summary>
	Private Sub fileMenuMoveDatabaseClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim source As String = Me.OpenDatabasePath()
		If source Is Nothing Then Return
		Dim target As String
		Using dialog As New SaveFileDialog() With {.Filter = DatabaseFileFilter, .DefaultExt = DatabaseExtension, .AddExtension = True, .OverwritePrompt = True,
												   .FileName = Path.GetFileName(source), .Title = "Move the database to"}
			If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
			target = dialog.FileName
		End Using
		If String.Equals(Path.GetFullPath(target), Path.GetFullPath(source), StringComparison.OrdinalIgnoreCase) Then Return

		Dim wasDefault As Boolean = Not String.IsNullOrEmpty(Me.DefaultDatabase) AndAlso String.Equals(Path.GetFullPath(Me.DefaultDatabase), Path.GetFullPath(source), StringComparison.OrdinalIgnoreCase)
		Me.RunDatabaseCommand(Sub()
								  DataAccess.DbManager.Close()
								  Try
									  If File.Exists(target) Then File.Delete(target)
									  File.Move(source, target)
								  Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
									  ' The database stays where it was, open again.
									  DataAccess.DbManager.Open(source)
									  Throw
								  End Try
								  DataAccess.DbManager.Open(target)
							  End Sub)
		If wasDefault AndAlso DataAccess.DbManager.IsRepositoryOpen Then Me.DefaultDatabase = target
	End Sub

	''' <summary>
	''' Deploys the program with the open database to a removable drive (or any folder the user
	''' picks): the program's folder and a copy of the database go to a folder named after the
	''' program, while the loading dialog shows.
	''' </summary>
	Private Sub fileMenuDeployToUsbClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim source As String = Me.OpenDatabasePath()
		If source Is Nothing Then Return
		Dim folder As String
		Using dialog As New FolderBrowserDialog() With {.Description = "Choose the removable drive or folder to deploy to", .ShowNewFolderButton = True}
			Dim removable As DriveInfo = DriveInfo.GetDrives().FirstOrDefault(Function(drive As DriveInfo) drive.DriveType = DriveType.Removable AndAlso drive.IsReady)
			If removable IsNot Nothing Then dialog.SelectedPath = removable.RootDirectory.FullName
			' No folder chosen (Mono's dialog gives an empty path) deploys nowhere.
			If dialog.ShowDialog(Me) <> DialogResult.OK OrElse dialog.SelectedPath.Length = 0 Then Return
			folder = Path.Combine(dialog.SelectedPath, Application.ProductName)
		End Using

		Try
			Me.RunWithLoadingDialog(LoadingMode.Default2, True,
				Sub(dialog)
					CopyFolder(Application.StartupPath, folder)
					File.Copy(source, Path.Combine(folder, Path.GetFileName(source)), True)
				End Sub)
			MessageService.a(Me).a("The program and the database were deployed to " & folder, Nothing)
		Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
			MessageService.a(Me).g("The program could not be deployed.", ex.Message, Nothing)
		End Try
	End Sub

	''' <summary>Copies a folder with its subfolders, replacing files of the same name.</summary>
	Private Shared Sub CopyFolder(ByVal source As String, ByVal target As String)
		Directory.CreateDirectory(target)
		For Each fileName As String In Directory.GetFiles(source)
			File.Copy(fileName, Path.Combine(target, Path.GetFileName(fileName)), True)
		Next
		For Each subFolder As String In Directory.GetDirectories(source)
			CopyFolder(subFolder, Path.Combine(target, Path.GetFileName(subFolder)))
		Next
	End Sub

	''' <summary>Shows the open database's file, size, schema version and how many lists and tasks it holds.</summary>
	Private Sub fileMenuCurrentDatabaseInfoClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim source As String = Me.OpenDatabasePath()
		If source Is Nothing Then Return
		Dim info As New Text.StringBuilder()
		info.AppendLine("File: " & source)
		If File.Exists(source) Then
			Dim details As New FileInfo(source)
			info.AppendLine("Size: " & (details.Length \ 1024).ToString("N0", Globalization.CultureInfo.CurrentCulture) & " KB")
			info.AppendLine("Changed: " & details.LastWriteTime.ToString(Globalization.CultureInfo.CurrentCulture))
		End If
		info.AppendLine("Schema version: " & DataAccess.DbManager.Handle.Provider.Connection.Connection.DatabaseVersion.ToString(Globalization.CultureInfo.CurrentCulture))
		info.AppendLine("To-do lists: " & DataModels.ModelTree.ToDoListCount().ToString(Globalization.CultureInfo.CurrentCulture))
		info.AppendLine("Tasks: " & DataModels.ModelTasks.Find().Count().ToString(Globalization.CultureInfo.CurrentCulture))
		MessageService.a(Me).a(info.ToString(), AppServices.FeatureManager.GetProductName(False, True))
	End Sub

#End Region

#Region " Import "

	''' <summary>Imports a Power To Do List database (an Access file) into the open database.</summary>
	Private Sub fileMenuImportFromPowerToDoListClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me.OpenDatabasePath() Is Nothing Then Return
		Using dialog As New OpenFileDialog() With {.Filter = "Power To Do List databases (*.mdb)|*.mdb|All files (*.*)|*.*", .CheckFileExists = True, .Title = "Import from Power To Do List"}
			If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
			Me.ImportAccessDatabase(dialog.FileName)
		End Using
	End Sub

	''' <summary>Imports the tasks of a Lite export (a CSV file).</summary>
	Private Sub fileMenuImportFromLiteClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ImportCsvFile("Import from Lite")
	End Sub

	''' <summary>Imports the tasks of a Tree Notes export (a CSV file).</summary>
	Private Sub fileMenuImportFromTreeNotesClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ImportCsvFile("Import from Tree Notes")
	End Sub

	''' <summary>Imports the tasks of a Daily To Do List export (a CSV file).</summary>
	Private Sub fileMenuImportFromDailyToDoListClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ImportCsvFile("Import from Daily To Do List")
	End Sub

	''' <summary>Imports the tasks of a Task Coach export (a CSV file).</summary>
	Private Sub fileMenuImportFromTaskCoachClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ImportCsvFile("Import from Task Coach")
	End Sub

	''' <summary>
	''' The import wizard: an Access database (Power To Do List) or a CSV or text file of tasks,
	''' told apart by the file's extension.
	''' </summary>
	Private Sub fileMenuImportWizardClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me.OpenDatabasePath() Is Nothing Then Return
		Using dialog As New OpenFileDialog() With {.Filter = "Files to import (*.csv;*.txt;*.mdb)|*.csv;*.txt;*.mdb|All files (*.*)|*.*", .CheckFileExists = True, .Title = "Import"}
			If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
			If String.Equals(Path.GetExtension(dialog.FileName), ".mdb", StringComparison.OrdinalIgnoreCase) Then
				Me.ImportAccessDatabase(dialog.FileName)
			Else
				Me.ImportCsvRecords(dialog.FileName)
			End If
		End Using
	End Sub

	''' <summary>
	''' Imports an Access database through DatabaseImporter, then shows the imported lists. The Access
	''' provider is a Windows DLL: elsewhere no connection is made (under Mono an OleDb connection ends
	''' the program once it is finalized), and the import fails with the message below.
	''' </summary>
	Private Sub ImportAccessDatabase(ByVal fileName As String)
		Dim importer As New DatabaseImporter()
		If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso importer.ImportDatabase(fileName) Then
			Me.ShowOpenedDatabase()
		Else
			MessageService.a(Me).g("The database could not be imported.", fileName, Nothing)
		End If
	End Sub

	''' <summary>Asks for a CSV or text file and imports its records as tasks.</summary>
	Private Sub ImportCsvFile(ByVal title As String)
		If Me.OpenDatabasePath() Is Nothing Then Return
		Using dialog As New OpenFileDialog() With {.Filter = "CSV files (*.csv;*.txt)|*.csv;*.txt|All files (*.*)|*.*", .CheckFileExists = True, .Title = title}
			If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
			Me.ImportCsvRecords(dialog.FileName)
		End Using
	End Sub

	''' <summary>
	''' Reads the records of a CSV file (CsvReader) and adds a task per record to the selected
	''' to-do list (or the default list for new tasks): its first field is the task's name, a
	''' record whose first field is empty is skipped. The tasks are one step of the undo list, added
	''' while the loading dialog shows.
	''' </summary>
	Private Sub ImportCsvRecords(ByVal fileName As String)
		Dim records As List(Of List(Of String)) = CsvReader.ReadCsvRecords(Nothing, fileName, New String() {","}, True, New String() {"#"}, False)
		If records Is Nothing Then Return

		Dim listGuid As Guid? = Me.TargetToDoList()
		If Not listGuid.HasValue Then
			MessageService.a(Me).ShowExclamation("There is no to-do list to import the tasks into.", Nothing)
			Return
		End If

		Dim tasks As New List(Of TaskItem2)()
		Dim priority As Guid? = DataModels.ModelPriorities.GetNormalGuid()
		Dim status As Guid = CType(DataModels.ModelSettings.GetSettings().Value(SettingsEntity.ColumnIndex.DefaultStatusGuid2), Guid)
		For Each record As List(Of String) In records
			If record.Count = 0 OrElse String.IsNullOrWhiteSpace(record(0)) Then Continue For
			Dim task As TaskItem2 = DataModels.ModelTasks.DbTable.CreateItem()
			task.TreeGuid = listGuid.Value
			task.Name = record(0).Trim()
			If priority.HasValue Then task.PriorityGuid = priority.Value
			task.StatusGuid = status
			task.Position = Integer.MaxValue
			tasks.Add(task)
		Next
		If tasks.Count = 0 Then
			MessageService.a(Me).ShowExclamation("The file holds no tasks.", Nothing)
			Return
		End If
		Me.RunWithLoadingDialog(LoadingMode.Default2, False, Sub(dialog) DataModels.ModelManager.Run(New ModelOperation(Sub() DataModels.ModelTasks.ApplyToItems(tasks, TaskStateFlags.None))))
		Me.RefreshContent()
		MessageService.a(Me).a(tasks.Count.ToString(Globalization.CultureInfo.CurrentCulture) & " tasks were imported.", Nothing)
	End Sub

	''' <summary>The selected to-do list, or else the to-do list new tasks go to; Nothing when there is none.</summary>
	Private Function TargetToDoList() As Guid?
		Dim selected As Guid? = Me.SelectedTreeGuid
		If selected.HasValue AndAlso DataModels.ModelTree.IsToDoList(selected.Value) Then Return selected
		Return DataModels.ModelTree.GetDefaultToDoList(False)
	End Function

#End Region

#Region " Print, export "

	''' <summary>
	''' Prints or exports the tasks: the selected tree item (or every list when none is selected)
	''' is written with the columns shown as an HTML page (to print from the browser) or a CSV
	''' file, which opens afterwards.
	''' </summary>
	Private Sub fileMenuPrintDialogClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me.OpenDatabasePath() Is Nothing Then Return
		Dim options As ExportOptions = Me.NewExportOptions()
		If Me.SelectedTreeGuid.HasValue Then
			options.a = New Guid() {Me.SelectedTreeGuid.Value}
		Else
			options.a = DataModels.ModelTree.ToDoListIds()
		End If
		Me.RunExport(options, "Print or export tasks")
	End Sub

	''' <summary>Exports the whole tree of lists with their tasks to an HTML file, which opens afterwards.</summary>
	Private Sub fileMenuExportTreeToHtmlClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me.OpenDatabasePath() Is Nothing Then Return
		Using dialog As New SaveFileDialog() With {.Filter = "HTML files (*.html)|*.html|All files (*.*)|*.*", .DefaultExt = ".html", .AddExtension = True, .OverwritePrompt = True, .Title = "Export the tree"}
			If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
			If DataModels.ModelTasks.ExportToFile(dialog.FileName, Me) Then
				EmailUtil.OpenUrl(dialog.FileName)
			Else
				MessageService.a(Me).ShowExclamation("The tree holds no to-do list to export.", Nothing)
			End If
		End Using
	End Sub

	''' <summary>
	''' Exports to the online version: the database is linked to the storage chosen in the storage
	''' wizard (account and storage) and pushed to it.
	''' </summary>
	Private Sub fileMenuExportToStdlOnlineClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me.OpenDatabasePath() Is Nothing Then Return
		Using wizard As New StorageSetupWizard()
			If wizard.ShowDialog(Me) = DialogResult.OK AndAlso wizard.SelectedStorage IsNot Nothing Then Me.ExportToStorage(wizard.SelectedStorage)
		End Using
	End Sub

	''' <summary>The export options every export of the window starts from: the view mode and the columns shown.</summary>
	Private Function NewExportOptions() As ExportOptions
		Dim options As New ExportOptions()
		options.b = Me.ViewMode
		options.h = DataModels.ModelColumns.e().Where(Function(column As TaskColumns) column.IsVisibleEffective).Select(Function(column As TaskColumns) CObj(column.Type)).ToList()
		options.i = Tellenia.ePrint_Step3_GroupBy.NoSort
		options.j = Tellenia.ePrint_Step3_Sort.NoSort
		options.y = Me.IsShowingHiddenTasks
		If Me.ActiveFilterId.HasValue Then
			options.FilterIDs = New Guid() {Me.ActiveFilterId.Value}
			options.FilterUsed = True
		End If
		options.t = True
		options.p = True
		options.n = True
		options.o = AppServices.FeatureManager.GetProductName(False, False)
		Return options
	End Function

	''' <summary>Asks for the file (HTML or CSV) and writes the export; the written file opens.</summary>
	Private Sub RunExport(ByVal options As ExportOptions, ByVal title As String)
		Using dialog As New SaveFileDialog() With {.Filter = "HTML page (*.html)|*.html|CSV file (*.csv)|*.csv", .DefaultExt = ".html", .AddExtension = True, .OverwritePrompt = True, .Title = title}
			If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
			options.ac = If(dialog.FilterIndex = 2, Tellenia.eExportFormat.CSV, Tellenia.eExportFormat.HTML)
			options.ad = dialog.FileName
		End Using
		ListRefresher.DoWaitCursor(False)
		Dim written As Boolean
		Try
			written = DataModels.ModelTasks.ExportTasks(options)
		Finally
			ListRefresher.DoNormalCursor()
		End Try
		If written Then EmailUtil.OpenUrl(options.ad)
	End Sub

#End Region

#Region " Options, tray, exit "

	''' <summary>Opens the options dialog on its first page; the window follows the saved options.</summary>
	Private Sub fileMenuOptionsDialogClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Using dialog As New OptionsForm()
			dialog.SelectStartupItem(Nothing)
			If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
		End Using
		Me.TopMost = New AppearanceOptions().AlwaysOnTop
		If DataAccess.DbManager.IsRepositoryOpen Then
			Me.ReloadTree()
			Me.RefreshContent()
		End If
	End Sub

	''' <summary>Hides the window to the tray; the tray icon's Show item or a double click brings it back.</summary>
	Private Sub fileMenuHideClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.systray.Visible = True
		Me._isTrayMinimized = True
		Me.Hide()
	End Sub

	''' <summary>Shows the window again after it was hidden to the tray.</summary>
	Private Sub OnSystrayShowClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles systrayMenuShow.ItemClick
		Me.ShowFromTray()
	End Sub

	''' <summary>A double click on the tray icon shows the window again.</summary>
	Private Sub OnSystrayDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles systray.MouseDoubleClick
		Me.ShowFromTray()
	End Sub

	Private Sub ShowFromTray()
		Me._isTrayMinimized = False
		Me.Show()
		If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
		Me.Activate()
	End Sub

	''' <summary>Ends the program: the database is closed and the main window closes.</summary>
	Private Sub fileMenuExitClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me._isClosing = True
		Me.systray.Visible = False
		DataAccess.DbManager.Close()
		Me.Close()
	End Sub

#End Region

End Class
