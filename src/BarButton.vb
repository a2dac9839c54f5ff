''' <summary>
''' A bar button of the program's menus, ribbon and tool bars. It can be shown or hidden with
''' <see cref="Visible"/>, which sets the item's visibility in every place it is shown.
''' </summary>
Friend Class BarButton
	Inherits DevExpress.XtraBars.BarButtonItem

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>Whether the button shows.</summary>
	Public Property Visible As Boolean
		Get
			Return Me.Visibility <> DevExpress.XtraBars.BarItemVisibility.Never
		End Get
		Set(ByVal value As Boolean)
			Me.Visibility = If(value, DevExpress.XtraBars.BarItemVisibility.Always, DevExpress.XtraBars.BarItemVisibility.Never)
		End Set
	End Property

End Class
