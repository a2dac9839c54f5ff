Imports System.IO

''' <summary>
''' The update check offers the newest release of the update server only when it is newer than
''' the running program; the automatic check at the start no longer offers a release skipped.
''' </summary>
Public Class UpdateCheckTests
	Implements IDisposable

	''' <summary>
	''' Each test instance gets its own temporary folder for settings and server files, and Dispose
	''' deletes it, so tests do not see each other's state.
	''' </summary>
	Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "updates-" & Guid.NewGuid().ToString("N"))
	Private ReadOnly _server As Servers.UpdateServer
	''' <summary>
	''' The running program's version, against which each published release is judged newer or not.
	''' </summary>
	Private ReadOnly _current As Version = GetType(UpdateCheck).Assembly.GetName().Version

	''' <summary>
	''' The order matters: the settings folder is set before loading, and the server is started
	''' before its Url is stored under "Servers.Update".
	''' </summary>
	Public Sub New()
		SettingsStore.Folder = Me._folder
		Global.AppContext.Settings.Store.Load()
		Me._server = New Servers.UpdateServer(0, Path.Combine(Me._folder, "server"))
		Me._server.Start()
		Global.AppContext.Settings.Store.SetValue(Of String)("Servers.Update", Me._server.Url, False)
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Me._server.Dispose()
		If Directory.Exists(Me._folder) Then Directory.Delete(Me._folder, True)
	End Sub

	<Fact>
	Public Sub StartOffersTheNewerReleaseUntilItIsSkipped()
		Global.AppContext.Settings.Values.General.CheckForUpdates = True
		' Major plus one always makes the published release newer than the running program.
		Me._server.Publish(New Version(Me._current.Major + 1, 0, 0, 0).ToString(), New Date(2030, 1, 15), "Faster start", "http://downloads.example/setup.exe")
		Dim offered As Integer = 0
		' Every 200 ms the timer counts each open update dialog and clicks its "uiActionCancel"
		' link through the non-public OnLinkClicked, as a user skipping the release would.
		Using timer As New Windows.Forms.Timer() With {.Interval = 200}
			AddHandler timer.Tick, Sub()
									   For Each dialog As UpdateForm In Windows.Forms.Application.OpenForms.OfType(Of UpdateForm)().ToList()
										   offered += 1
										   Dim skip As Windows.Forms.LinkLabel = DirectCast(dialog.Controls.Find("uiActionCancel", True)(0), Windows.Forms.LinkLabel)
										   skip.GetType().GetMethod("OnLinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(skip, {New Windows.Forms.LinkLabelLinkClickedEventArgs(skip.Links(0))})
									   Next
								   End Sub
			timer.Start()
			' The program starts twice: the first start offers the release and it gets skipped,
			' and the second must not offer it again, so offered ends at 1.
			For start As Integer = 1 To 2
				Using window As New MainForm()
					window.Show()
					' DoEvents handles pending messages, so the window's start-up work and the
					' timer's Tick run before the window is disposed.
					Windows.Forms.Application.DoEvents()
				End Using
			Next
		End Using
		Xunit.Assert.Equal(1, offered)
	End Sub

	<Fact>
	Public Sub SameVersionIsNotOffered()
		Me._server.Publish(Me._current.ToString(), Date.Today, "This release", "http://downloads.example/setup.exe")

		' The published release is exactly the running version, so it is not newer and nothing is
		' returned.
		Xunit.Assert.Null(UpdateCheck.FindNewerVersion(False))
	End Sub

	<Fact>
	Public Sub UpdateDialogShowsTheNewerReleasesNotes()
		Me._server.Publish(New Version(Me._current.Major + 1, 0, 0, 0).ToString(), New Date(2030, 1, 15), "Faster start", "http://downloads.example/setup.exe")
		Using dialog As New UpdateForm()
			' The release found on the server is handed to the dialog, whose "uiReleaseNotes"
			' control should then show its notes.
			dialog.Info = UpdateCheck.FindNewerVersion(False)
			Xunit.Assert.Contains("Faster start", dialog.Controls.Find("uiReleaseNotes", True)(0).Text)
		End Using
	End Sub

End Class
