''' <summary>
''' The bar manager of a form: holds the form's tool bars, bar items and popup menus.
''' </summary>
Friend Class ToolbarManager
	Inherits DevExpress.XtraBars.BarManager

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(ByVal container As System.ComponentModel.IContainer)
		MyBase.New(container)
	End Sub

End Class

''' <summary>
''' Shared settings for the bars of a <see cref="ToolbarManager"/> (glyph sizes, highlighting).
''' </summary>
Friend Class BarDockingController
	Inherits DevExpress.XtraBars.BarAndDockingController

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(ByVal container As System.ComponentModel.IContainer)
		MyBase.New(container)
	End Sub

End Class
