''' <summary>
''' A label that can show an image beside its text, set through its appearance.
''' </summary>
Friend Class AdvancedLabel
	Inherits DevExpress.XtraEditors.LabelControl

	Public Sub New()
		MyBase.New()
	End Sub

End Class
