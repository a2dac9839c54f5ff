''' <summary>
''' Cancelling a long operation from its loading dialog tells the operation once: the first click
''' on Cancel cancels the token and raises Cancelled, and the button then no longer reacts.
''' </summary>
Public Class LoadingDialogTests

	<Fact>
	Public Sub CancelIsRaisedOnce()
		Using dialog As LoadingDialog = LoadingDialog.Create(LoadingMode.WithTitle, Nothing)
			Dim raised As Integer = 0
			AddHandler dialog.Cancelled, Sub(sender, e) raised += 1
			dialog.Show()
			Try
				Dim cancelButton As System.Windows.Forms.Button = DirectCast(dialog.Controls.Find(StringTable.a(102589), True).Single(), System.Windows.Forms.Button)
				' The button takes no focus, so PerformClick ignores it; a mouse click reaches OnClick.
				Dim click As Reflection.MethodInfo = GetType(System.Windows.Forms.Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
				click.Invoke(cancelButton, New Object() {EventArgs.Empty})
				If cancelButton.Enabled Then click.Invoke(cancelButton, New Object() {EventArgs.Empty})
				Xunit.Assert.Equal(1, raised)
				Xunit.Assert.True(dialog.CancelToken.IsCancellationRequested)
			Finally
				dialog.CloseFromCode()
			End Try
		End Using
	End Sub

End Class
