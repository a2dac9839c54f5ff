''' <summary>
''' The ribbon of the main window.
''' </summary>
Friend Class RibbonHost
	Inherits DevExpress.XtraBars.Ribbon.RibbonControl

	Public Sub New()
		MyBase.New()
	End Sub

End Class
