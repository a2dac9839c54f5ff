''' <summary>
''' The bar button that adds an attachment to the task in the task editor.
''' </summary>
Friend Class AttachmentBarButton
	Inherits BarButton

	Public Sub New()
		MyBase.New()
	End Sub

End Class
