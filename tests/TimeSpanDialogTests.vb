''' <summary>
''' The time amount dialog starts on the amount last confirmed for its kind (estimated, spent) and
''' keeps the amount confirmed with OK for that kind only.
''' </summary>
Public Class TimeSpanDialogTests
	Implements IDisposable

	Private ReadOnly _folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "amounts-" & Guid.NewGuid().ToString("N"))

	Public Sub New()
		SettingsStore.Folder = Me._folder
		' Loads the store from this test's own folder, so the amounts start from that folder's
		' settings.
		AppContext.Settings.Store.Load()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		SettingsStore.Folder = Nothing
		' The folder is cleared and the store loaded again before the folder is deleted, so later
		' tests do not read this test's settings.
		AppContext.Settings.Store.Load()
		If IO.Directory.Exists(Me._folder) Then IO.Directory.Delete(Me._folder, True)
	End Sub

	<Fact>
	Public Sub EachKindKeepsItsOwnAmount()
		Dim shown As TimeSpan
		' Seeds the Spent amount with 30 minutes in ticks; the Estimated amount is not touched.
		AppContext.Settings.s.bf.bh(Tellenia.eEditors_SelectTimeAmount_Types.Spent) = TimeSpan.FromMinutes(30).Ticks
		Using dialog As New TimeSpanDialog()
			' On Shown the handler records the starting value, enters two hours and presses OK, so
			' ShowForAmount returns with no user.
			AddHandler dialog.Shown, Sub(sender, e)
				                         shown = dialog.Value
				                         dialog.tboxTime.Value = TimeSpan.FromHours(2)
				                         dialog.btnOK.PerformClick()
			                         End Sub
			Xunit.Assert.Equal(Windows.Forms.DialogResult.OK, dialog.ShowForAmount(Tellenia.eEditors_SelectTimeAmount_Types.Spent, Nothing))
		End Using
		Xunit.Assert.Equal(TimeSpan.FromMinutes(30), shown)
		Xunit.Assert.Equal(TimeSpan.FromHours(2).Ticks, AppContext.Settings.s.bf.bh(Tellenia.eEditors_SelectTimeAmount_Types.Spent))
		' Confirming a Spent amount must leave the Estimated amount at 0.
		Xunit.Assert.Equal(0L, AppContext.Settings.s.bf.bh(Tellenia.eEditors_SelectTimeAmount_Types.Estimated))
	End Sub

End Class
