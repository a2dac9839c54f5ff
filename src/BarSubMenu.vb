''' <summary>
''' A bar item that opens a sub-menu of further bar items.
''' </summary>
Friend Class BarSubMenu
	Inherits DevExpress.XtraBars.BarSubItem

	Public Sub New()
		MyBase.New()
	End Sub

End Class
