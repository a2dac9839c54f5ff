''' <summary>
''' A link that runs an action of a dialog (resend, sign in, open a web page...).
''' </summary>
Friend Class ActionLink
	Inherits LinkLabel

	Public Sub New()
		MyBase.New()
	End Sub

End Class
