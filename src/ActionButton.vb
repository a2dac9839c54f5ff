''' <summary>
''' A push button of the program's dialogs (OK, Cancel, Add, Delete...).
''' </summary>
Friend Class ActionButton
	Inherits DevExpress.XtraEditors.SimpleButton

	Public Sub New()
		MyBase.New()
	End Sub

End Class
