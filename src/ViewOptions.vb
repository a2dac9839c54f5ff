''' <summary>
''' The views of the main window. Reached as AppContext.Settings.View.
''' </summary>
Friend Class ViewOptions

	Private ReadOnly _display As New DisplaySettings()

	''' <summary>
	''' The task view, whose settings include the scheduler's: its last view type and the
	''' Scheduler group.
	''' </summary>
	Public ReadOnly Property Scheduler As DisplaySettings
		Get
			Return Me._display
		End Get
	End Property

End Class
