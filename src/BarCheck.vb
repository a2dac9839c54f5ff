''' <summary>
''' A bar item that is checked or unchecked on each click; with a group index it is one of a set
''' of which only one is checked.
''' </summary>
Friend Class BarCheck
	Inherits DevExpress.XtraBars.BarCheckItem

	Public Sub New()
		MyBase.New()
	End Sub

End Class
