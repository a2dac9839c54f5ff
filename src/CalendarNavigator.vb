''' <summary>
''' The month calendar beside the list tree of the main window.
''' </summary>
Friend Class CalendarNavigator
	Inherits DevExpress.XtraScheduler.DateNavigator

	Public Sub New()
		MyBase.New()
	End Sub

End Class
