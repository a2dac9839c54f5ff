Imports System.IO
Imports System.Net

''' <summary>
''' Through the storage setup wizard's own steps: an account signs in only once its address is
''' verified, and then ends with a storage the sync service keeps.
''' </summary>
Public Class StorageSetupWizardTests
	Implements IDisposable

	Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "sync-" & Guid.NewGuid().ToString("N"))

	Public Sub New()
		SettingsStore.Folder = Me._folder
		Global.AppContext.Settings.Store.Load()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		AppContext3.Instance.Sync.LogOut()
		If Directory.Exists(Me._folder) Then Directory.Delete(Me._folder, True)
	End Sub

	<Fact>
	Public Sub SignUpThenSignInEndsWithAStorageOnTheServer()
		Using server As New Servers.SyncServer(0, Path.Combine(Me._folder, "server")), wizard As New StorageSetupWizard()
			server.Start()
			Global.AppContext.Settings.Store.SetValue(Of String)("Servers.Sync", server.Url, False)

			wizard.Step = WizardStep.SignUp
			wizard.Email = "ann@example.com"
			wizard.Password = "secret-1"
			wizard.PasswordCheck = "secret-1"
			wizard.GoToStep(WizardStep.VerifyEmail)
			Xunit.Assert.Equal(WizardStep.VerifyEmail, wizard.Step)

			' Signing in before the address is verified leads back to the verification page.
			wizard.JumpToStep(WizardStep.SignIn)
			wizard.GoToStep(WizardStep.JoinStorage)
			Xunit.Assert.Equal(WizardStep.VerifyEmail, wizard.Step)

			' The user opens the link of the verification mail, then goes on.
			Using client As New WebClient()
				client.DownloadString(CStr(server.Outbox.Last().Attribute("content")))
			End Using
			wizard.GoToStep(WizardStep.CreateStorage)
			Xunit.Assert.Equal(WizardStep.CreateStorage, wizard.Step)

			wizard.StorageName = "Home"
			wizard.GoToStep(WizardStep.InviteOthers)
			Xunit.Assert.Equal(WizardStep.Completion, wizard.Step)

			Dim kept As Storage = New KnowledgeBase().Storages.Values.Single()
			Xunit.Assert.Equal("Home", kept.Name)
			Xunit.Assert.True(kept.OwnedByCurrentUser)
		End Using
	End Sub

End Class
