''' <summary>
''' Closes a loading dialog for the work that shows it: from any thread, and only once.
''' </summary>
Friend Class DelayedDisplay

	Private ReadOnly _dialog As LoadingDialog
	Private _closed As Boolean

	Public Sub New(ByVal dialog As LoadingDialog)
		ArgumentGuard.c(dialog, "dialog")
		Me._dialog = dialog
	End Sub

	''' <summary>Closes the dialog (on its own thread); a second call does nothing.</summary>
	Public Sub c()
		If Me._closed Then Return
		Me._closed = True
		If Me._dialog.IsDisposed Then Return
		If Me._dialog.IsHandleCreated AndAlso Me._dialog.InvokeRequired Then
			Me._dialog.BeginInvoke(New Action(AddressOf Me._dialog.CloseFromCode))
		Else
			Me._dialog.CloseFromCode()
		End If
	End Sub

End Class
