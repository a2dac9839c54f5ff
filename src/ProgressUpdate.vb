''' <summary>
''' How a long piece of work shows its progress in the loading dialog: LoadingMode says how the
''' dialog starts, ProgressMode how its bar counts, and a ProgressUpdate carries the changes the
''' work reports (each value left Nothing stays as it was).
''' </summary>
Friend Enum LoadingMode
	''' <summary>A plain dialog.</summary>
	Default2 = 0
	''' <summary>A dialog with the standard title that can be cancelled.</summary>
	WithTitle = 1
	''' <summary>A dialog with the standard description.</summary>
	WithDescription = 2
End Enum

''' <summary>How the loading dialog's bar counts.</summary>
Friend Enum ProgressMode
	''' <summary>A moving bar that shows no amount.</summary>
	Marquee2 = 0
	''' <summary>Each amount is the share done, from 0 to 1.</summary>
	Continuous2 = 1
	''' <summary>Amounts add up towards the maximum.</summary>
	Accumulate = 2
End Enum

''' <summary>One report of a long piece of work to its loading dialog.</summary>
Friend Class ProgressUpdate

	''' <summary>The new title, or Nothing.</summary>
	Public Property Title As String

	''' <summary>The new description, or Nothing.</summary>
	Public Property Message As String

	''' <summary>Whether the elapsed time shows, or Nothing.</summary>
	Public Property ShowElapsedTime As Boolean?

	''' <summary>Whether the work can be cancelled, or Nothing.</summary>
	Public Property CanCancel As Boolean?

	''' <summary>How the bar counts, or Nothing.</summary>
	Public Property ProgressKind As ProgressMode?

	''' <summary>The amount at which the bar is full, or Nothing.</summary>
	Public Property ProgressMaximum As Double?

	''' <summary>The amount done (or, when accumulating, the amount just done), or Nothing.</summary>
	Public Property ProgressAmount As Double?

End Class

''' <summary>
''' Passes the reports of the work to the loading dialog on the thread that made the reporter
''' (the dialog's), whichever thread the work reports from.
''' </summary>
Friend Class ProgressReporter
	Inherits Progress(Of ProgressUpdate)

	Public Sub New(ByVal handler As Action(Of ProgressUpdate))
		MyBase.New(handler)
	End Sub

End Class
