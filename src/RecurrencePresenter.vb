''' <summary>
''' The presenter behind the recurrence editor. The editor keeps a reference to it; it adds nothing
''' of its own yet.
''' </summary>
Friend Class RecurrencePresenter

	Public Sub New()
	End Sub

End Class
