''' <summary>
''' A heading of an options page or editor section that can be clicked like a link.
''' </summary>
Friend Class ClickableHeaderLabel
	Inherits LinkLabel

	Public Sub New()
		MyBase.New()
	End Sub

End Class
