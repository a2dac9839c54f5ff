Imports DevExpress.XtraBars

''' <summary>
''' The time presets of the time popup menu, and the click events it raises.
''' </summary>
Partial Friend Class BarPopupMenu

	''' <summary>The times of day offered, in minutes after midnight.</summary>
	Private Shared ReadOnly TimesOfDay As Integer() = {8 * 60, 9 * 60, 10 * 60, 12 * 60, 14 * 60, 16 * 60, 18 * 60, 20 * 60}

	''' <summary>The waits offered from now, in minutes.</summary>
	Private Shared ReadOnly WaitsFromNow As Integer() = {5, 10, 15, 30, 60, 120, 240}

	''' <summary>
	''' Fills the menu: the times of day (each tagged with its minutes after midnight) run the
	''' primary handler, and the sub-menu of waits from now (each tagged with its minutes) runs the
	''' secondary handler.
	''' </summary>
	Private Shared Sub SetupMenuItems(ByVal menu As BarPopupMenu, ByVal primary As ItemClickEventHandler, ByVal secondary As ItemClickEventHandler)
		Dim culture As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture
		For Each minutes As Integer In TimesOfDay
			Dim item As New BarButton() With {.Caption = Date.Today.AddMinutes(minutes).ToString("t", culture), .Tag = minutes}
			AddHandler item.ItemClick, primary
			menu.ItemLinks.Add(item)
		Next
		Dim waits As New BarSubMenu() With {.Caption = "+"}
		For Each minutes As Integer In WaitsFromNow
			Dim item As New BarButton() With {.Caption = "+" & TimeSpan.FromMinutes(minutes).ToString("h\:mm", culture), .Tag = minutes}
			AddHandler item.ItemClick, secondary
			waits.ItemLinks.Add(item)
		Next
		menu.ItemLinks.Add(waits, True)
	End Sub

End Class

''' <summary>Handles a click on a primary item of a <see cref="BarPopupMenu"/>.</summary>
Friend Delegate Sub PrimaryClickHandler(ByVal sender As Object, ByVal e As PrimaryItemClickArgs)

''' <summary>Handles a click on a secondary item of a <see cref="BarPopupMenu"/>.</summary>
Friend Delegate Sub SecondaryClickHandler(ByVal sender As Object, ByVal e As SecondaryItemClickArgs)

''' <summary>The tag number of the primary item clicked.</summary>
Friend Class PrimaryItemClickArgs
	Inherits EventArgs

	Public Sub New(ByVal value As Integer)
		Me.Value = value
	End Sub

	''' <summary>The item's tag number.</summary>
	Public ReadOnly Property Value As Integer

End Class

''' <summary>The tag number of the secondary item clicked.</summary>
Friend Class SecondaryItemClickArgs
	Inherits EventArgs

	Public Sub New(ByVal value As Integer)
		Me.Value = value
	End Sub

	''' <summary>The item's tag number.</summary>
	Public ReadOnly Property Value As Integer

End Class
