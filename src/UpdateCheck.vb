Imports System.Net
Imports Tellenia.Stdlw

''' <summary>
''' The check for a newer release, which UpdateForm shows (the check-for-updates action of the help
''' menu, and the automatic check at start while AppContext.Settings.Values.General.CheckForUpdates
''' is on). The update server (ServerConnection.UpdateServer) tells the newest release.
''' </summary>
Friend NotInheritable Class UpdateCheck

	Private Sub New()
	End Sub

	''' <summary>
	''' Returns the newest release when it is newer than this program, or Nothing: when the
	''' edition lacks CheckForUpdates, when the server has no newer release or cannot be reached,
	''' and, for an automatic check, when the user chose to skip that version in UpdateForm.
	''' </summary>
	Public Shared Function FindNewerVersion(ByVal automatic As Boolean) As VersionUpdateInfo
		If Not AppServices.FeatureManager.HasFeature(eFeature.CheckForUpdates) Then Return Nothing

		Dim newest As VersionUpdateInfo
		Try
			newest = VersionUpdateInfo.FromDocument(ServerConnection.Send(ServerConnection.UpdateServer, "update-info", Nothing))
		Catch ex As ServerRefusedException
			' 404: the server has no release to tell of.
			Return Nothing
		Catch ex As WebException
			Logger.Warn("The update server cannot be reached", ex)
			Return Nothing
		End Try

		Dim offered As Version = Nothing
		If Not System.Version.TryParse(newest.Version, offered) Then Return Nothing
		If offered <= GetType(UpdateCheck).Assembly.GetName().Version Then Return Nothing
		If automatic AndAlso offered.ToString() = AppContext.Settings.General.SkipVersion Then Return Nothing
		Return newest
	End Function

End Class
