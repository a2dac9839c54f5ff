Imports System.IO

''' <summary>
''' A setting changed through its settings group tells its subscribers once, and is still there
''' when the settings file is read again, as at the next start of the program.
''' </summary>
Public Class SettingsTests

	<Fact>
	Public Sub ChangeIsAnnouncedOnceAndKept()
		Dim folder As String = Path.Combine(Path.GetTempPath(), "settings-" & Guid.NewGuid().ToString("N"))
		SettingsStore.Folder = folder
		Try
			Global.AppContext.Settings.Store.Load()
			Dim display As New DisplaySettings()
			Dim raised As Integer = 0
			Dim handler As ValueChangedHandler(Of Boolean) = Sub(sender, e) raised += 1
			AddHandler display.StrikeoutDoneTasksChanged, handler
			display.StrikeoutDoneTasks = True
			display.StrikeoutDoneTasks = True
			RemoveHandler display.StrikeoutDoneTasksChanged, handler
			Xunit.Assert.Equal(1, raised)

			Global.AppContext.Settings.Store.Load()
			Xunit.Assert.True(New DisplaySettings().StrikeoutDoneTasks)
		Finally
			If Directory.Exists(folder) Then Directory.Delete(folder, True)
		End Try
	End Sub

End Class
