''' <summary>
''' A dialog that runs itself: a() does its work and leaves its outcome on the dialog.
''' </summary>
Friend Interface IDialogRunner
	Sub a()
End Interface
