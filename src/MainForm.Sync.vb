Imports DevExpress.XtraBars

Partial Friend Class MainForm
	Inherits FormBase

#Region " Sync menu "

	''' <summary>
	''' The sync actions (eSyncMenuAction). Setting up the account and the storage, and inviting
	''' others to a storage, open StorageSetupWizard; LogOut ends the session at the sync service.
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

		ActionsSyncMenu(eSyncMenuAction.ManageDatabases).AddVisibleBinding(btnSyncManageSync)
		ActionsSyncMenu(eSyncMenuAction.InviteUser).AddVisibleBinding(btnSyncInviteUser)
		ActionsSyncMenu(eSyncMenuAction.LogOut).AddVisibleBinding(btnSyncLogOut)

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

	Private Sub ShowStorageSetupWizard(ByVal invite As Boolean)
		Using wizard As New StorageSetupWizard()
			AddHandler wizard.SkipRequested, AddressOf OnStorageSetupSkipRequested
			If invite Then AddHandler wizard.StepResumed, AddressOf OnStorageSetupInviteStep
			wizard.ShowDialog(Me)
		End Using
	End Sub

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
