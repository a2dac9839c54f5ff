''' <summary>
''' Passes the main window's requests to rebuild its content (the task pane, or the notes or the
''' spreadsheet of the selected tree item) on to the window as one event, with the request's
''' flags and change sets. A request raised while the last one is still being handled is kept and
''' handled right after it, so one rebuild never runs inside another.
''' </summary>
Friend Class RefreshSuspender

	Private _running As Boolean
	Private _pending As Action

	''' <summary>A rebuild of the content is asked for.</summary>
	Public Event RefreshRequested(ByVal resetTabbedNotesGroup As Boolean, ByVal loadOnlyIfContextBarIsEmpty As Boolean, ByVal reloadTrackingToolTips As Boolean,
								  ByVal changes1 As ChangeSet3, ByVal changes2 As ChangeSet3, ByVal changes3 As ChangeSet3)

	''' <summary>Asks for a rebuild of the content.</summary>
	Public Sub a(ByVal resetTabbedNotesGroup As Boolean, ByVal loadOnlyIfContextBarIsEmpty As Boolean, ByVal reloadTrackingToolTips As Boolean,
				 ByVal changes1 As ChangeSet3, ByVal changes2 As ChangeSet3, ByVal changes3 As ChangeSet3)
		Dim request As Action = Sub() RaiseEvent RefreshRequested(resetTabbedNotesGroup, loadOnlyIfContextBarIsEmpty, reloadTrackingToolTips, changes1, changes2, changes3)
		If Me._running Then
			' The latest request describes the latest state; an older waiting one is dropped.
			Me._pending = request
			Return
		End If
		Me._running = True
		Try
			Do
				Me._pending = Nothing
				request()
				request = Me._pending
			Loop While request IsNot Nothing
		Finally
			Me._running = False
			Me._pending = Nothing
		End Try
	End Sub

End Class
