Imports System.IO
Imports System.Net
Imports DevExpress.XtraBars

Partial Friend Class MainForm
	Inherits FormBase

#Region " Sync menu "

	''' <summary>
	''' The sync actions (eSyncMenuAction). Setting up the account and the storage, and inviting
	''' others to a storage, open StorageSetupWizard, and the open database is linked to the storage
	''' chosen; LogOut ends the session at the sync service. Sync pushes and pulls the open
	''' database's changes (SyncJob), Unsync unlinks it, Disable Auto Sync keeps it from syncing when
	''' opened; the guide and the apps open their web pages.
	''' </summary>
	Friend WithEvents ActionsSyncMenu As ActionMenu

	''' <summary>
	''' Builds the sync actions, attaches their handlers and binds them to their ribbon buttons, the
	''' same way InitializeFileMenu does for the File actions. Runs once during form setup, before
	''' ApplyFeatureRestrictions reads the entries.
	''' </summary>
	Private Sub InitializeSyncMenu()

		ActionsSyncMenu = New ActionMenu(GetType(eSyncMenuAction))

		AddHandler ActionsSyncMenu(eSyncMenuAction.ManageDatabases).Execute, AddressOf syncMenuManageDatabasesClick
		AddHandler ActionsSyncMenu(eSyncMenuAction.InviteUser).Execute, AddressOf syncMenuInviteUserClick
		AddHandler ActionsSyncMenu(eSyncMenuAction.LogOut).Execute, AddressOf syncMenuLogOutClick
		AddHandler ActionsSyncMenu(eSyncMenuAction.Sync).Execute, AddressOf syncMenuSyncClick
		AddHandler ActionsSyncMenu(eSyncMenuAction.Unsync).Execute, AddressOf syncMenuUnsyncClick
		AddHandler ActionsSyncMenu(eSyncMenuAction.DisableAutoSyncToggle).Execute, AddressOf syncMenuDisableAutoSyncClick
		For Each link As eSyncMenuAction In New eSyncMenuAction() {eSyncMenuAction.OpenSyncGuide, eSyncMenuAction.OpenWebApp, eSyncMenuAction.OpenIOSApp, eSyncMenuAction.OpenAndroidApp}
			Dim action As eSyncMenuAction = link
			AddHandler ActionsSyncMenu(action).Execute, Sub(s As Object, args As ItemClickEventArgs) EmailUtil.OpenUrl(HelpWebSite & SyncPagePath(action))
		Next

		ActionsSyncMenu(eSyncMenuAction.ManageDatabases).AddVisibleBinding(btnSyncManageSync)
		ActionsSyncMenu(eSyncMenuAction.InviteUser).AddVisibleBinding(btnSyncInviteUser)
		ActionsSyncMenu(eSyncMenuAction.LogOut).AddVisibleBinding(btnSyncLogOut)
		ActionsSyncMenu(eSyncMenuAction.Sync).AddVisibleBinding(btnSync)
		ActionsSyncMenu(eSyncMenuAction.Unsync).AddVisibleBinding(btnSyncUnSync)
		ActionsSyncMenu(eSyncMenuAction.DisableAutoSyncToggle).AddVisibleBinding(btnSyncDisableAutoSync)
		ActionsSyncMenu(eSyncMenuAction.OpenSyncGuide).AddVisibleBinding(btnSyncGuide)
		ActionsSyncMenu(eSyncMenuAction.OpenWebApp).AddVisibleBinding(btnSyncWebApp)
		ActionsSyncMenu(eSyncMenuAction.OpenIOSApp).AddVisibleBinding(btnSyncIOSApp)
		ActionsSyncMenu(eSyncMenuAction.OpenAndroidApp).AddVisibleBinding(btnSyncAndroidApp)

	End Sub

	''' <summary>Signs up or in at the sync service and chooses or makes the storage.</summary>
	Private Sub syncMenuManageDatabasesClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ShowStorageSetupWizard(False)
	End Sub

	''' <summary>
	''' Signs in, chooses the storage, then goes on to the wizard's invitation page in place of its
	''' completion page.
	''' </summary>
	Private Sub syncMenuInviteUserClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ShowStorageSetupWizard(True)
	End Sub

	''' <summary>Ends the session of the signed-in user at the sync service.</summary>
	Private Sub syncMenuLogOutClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		AppContext3.Instance.Sync.LogOut()
	End Sub

	''' <summary>
	''' Opens the wizard; when it closes with OK on a storage, the open database is linked to that
	''' storage (unless it is already), and its first sync pushes it whole.
	''' </summary>
	Private Sub ShowStorageSetupWizard(ByVal invite As Boolean)
		Using wizard As New StorageSetupWizard()
			AddHandler wizard.SkipRequested, AddressOf OnStorageSetupSkipRequested
			If invite Then AddHandler wizard.StepResumed, AddressOf OnStorageSetupInviteStep
			If wizard.ShowDialog(Me) <> DialogResult.OK OrElse wizard.SelectedStorage Is Nothing OrElse Not DataAccess.DbManager.IsRepositoryOpen Then Return
			If Not wizard.SelectedStorage.Id.Equals(SyncJob.LinkedStorage(DataAccess.DbManager.Handle)) Then SyncJob.Link(DataAccess.DbManager.Handle, wizard.SelectedStorage.Id, True)
			Me.UpdateAutoSyncCheck()
		End Using
	End Sub

	''' <summary>
	''' Pushes the open database's changes to its storage and pulls those of the other copies, then
	''' shows the database again. A database not linked yet is linked through the wizard first.
	''' </summary>
	Friend Sub syncMenuSyncClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me.OpenDatabasePath() Is Nothing Then Return
		If Not SyncJob.LinkedStorage(DataAccess.DbManager.Handle).HasValue Then Me.ShowStorageSetupWizard(False)
		If Not SyncJob.LinkedStorage(DataAccess.DbManager.Handle).HasValue Then Return
		Me.RunSync()
	End Sub

	''' <summary>The open database leaves its storage: it is no longer synced and its change log is emptied.</summary>
	Private Sub syncMenuUnsyncClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me.OpenDatabasePath() Is Nothing Then Return
		SyncJob.Unlink(DataAccess.DbManager.Handle)
		Me.UpdateAutoSyncCheck()
	End Sub

	''' <summary>Turns the open database's auto sync off or on again; the item's check shows it off.</summary>
	Private Sub syncMenuDisableAutoSyncClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me.OpenDatabasePath() Is Nothing Then Return
		SyncJob.SetAutosync(DataAccess.DbManager.Handle, Not SyncJob.IsAutosyncEnabled(DataAccess.DbManager.Handle))
		Me.UpdateAutoSyncCheck()
	End Sub

	''' <summary>Disable Auto Sync is checked while the open database is linked with its auto sync off.</summary>
	Private Sub UpdateAutoSyncCheck()
		Dim linked As Boolean = DataAccess.DbManager.IsRepositoryOpen AndAlso SyncJob.LinkedStorage(DataAccess.DbManager.Handle).HasValue
		ActionsSyncMenu(eSyncMenuAction.DisableAutoSyncToggle).Checked = linked AndAlso Not SyncJob.IsAutosyncEnabled(DataAccess.DbManager.Handle)
	End Sub

	''' <summary>
	''' A database just opened that is linked with auto sync on syncs, in an edition with Sync; a
	''' service out of reach or a refusal is only logged.
	''' </summary>
	Private Sub SyncOpenedDatabase()
		Me.UpdateAutoSyncCheck()
		If Not SyncJob.IsAutosyncEnabled(DataAccess.DbManager.Handle) OrElse Not AppServices.FeatureManager.IsFeatureEffectivelyAllowed(Tellenia.Stdlw.eFeature.Sync) Then Return
		Try
			SyncJob.Run(DataAccess.DbManager.Handle)
		Catch ex As Exception When TypeOf ex Is ServerRefusedException OrElse TypeOf ex Is WebException
			Logger.Warn("The database opened was not synced", ex)
			Return
		End Try
		Me.ShowOpenedDatabase()
	End Sub

	''' <summary>Syncs the open database, then shows it again; a refusal or a service out of reach is shown.</summary>
	Private Sub RunSync()
		ListRefresher.DoWaitCursor(False)
		Try
			SyncJob.Run(DataAccess.DbManager.Handle)
		Catch ex As Exception When TypeOf ex Is ServerRefusedException OrElse TypeOf ex Is WebException
			MessageService.a(Me).ShowWarning("The database could not be synced: " & ex.Message, Nothing)
		Finally
			ListRefresher.DoNormalCursor()
		End Try
		Me.ShowOpenedDatabase()
	End Sub

	''' <summary>
	''' Links the open database to the storage (Export to the online version) and syncs it, which
	''' pushes it whole.
	''' </summary>
	Private Sub ExportToStorage(ByVal storage As Storage)
		SyncJob.Link(DataAccess.DbManager.Handle, storage.Id, True)
		Me.UpdateAutoSyncCheck()
		Me.RunSync()
	End Sub

	''' <summary>
	''' Makes a new database file for the storage (in the settings folder, where New proposes its
	''' file, named after the storage), opens it as a copy of the storage and pulls the storage
	''' into it.
	''' </summary>
	Private Sub OpenCloudDatabase(ByVal storage As Storage)
		Dim folder As String = Path.GetDirectoryName(DbManager.DefaultDatabasePath)
		Dim name As String = String.Concat(storage.Name.Select(Function(c As Char) If(Path.GetInvalidFileNameChars().Contains(c), "_"c, c)))
		Dim fileName As String = Path.Combine(folder, name & ".vdb")
		Dim number As Integer = 1
		While File.Exists(fileName)
			number += 1
			fileName = Path.Combine(folder, name & " (" & number & ").vdb")
		End While
		Me.RunDatabaseCommand(Sub() DataAccess.DbManager.Create(fileName))
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return
		SyncJob.LinkAsCopy(DataAccess.DbManager.Handle, storage.Id)
		Me.UpdateAutoSyncCheck()
		Me.RunSync()
	End Sub

	''' <summary>The path of the maker's web page a sync link opens.</summary>
	Private Shared Function SyncPagePath(ByVal action As eSyncMenuAction) As String
		Select Case action
			Case eSyncMenuAction.OpenSyncGuide : Return "/help/sync"
			Case eSyncMenuAction.OpenWebApp : Return "/app"
			Case eSyncMenuAction.OpenIOSApp : Return "/ios"
			Case Else : Return "/android"
		End Select
	End Function

	''' <summary>
	''' The access option of the wizard's access pages: the user asks the owner of the storage for
	''' access on the wizard's access page.
	''' </summary>
	Private Sub OnStorageSetupSkipRequested(ByVal sender As Object, ByVal e As TransitionEventArgs)
		e.NextStep = WizardStep.AskForAccess
	End Sub

	''' <summary>Opened to invite others: the invitation page takes the place of the completion page.</summary>
	Private Sub OnStorageSetupInviteStep(ByVal sender As Object, ByVal e As TransitionEventArgs)
		If e.NextStep = WizardStep.Completion Then e.NextStep = WizardStep.InviteOthers
	End Sub

#End Region

End Class
