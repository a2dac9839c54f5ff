''' <summary>
''' A dialog shown while a long piece of work runs.
''' </summary>
Friend Interface ILoadingDialog

	''' <summary>Raised when the user asks to cancel the work.</summary>
	Event Cancelled As EventHandler(Of EventArgs)

	''' <summary>Shows the dialog modally over the owner and runs the callback once it shows.</summary>
	Sub ShowWithCallback(ByVal owner As IWin32Window, ByVal callback As Action)

End Interface
