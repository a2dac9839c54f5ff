''' <summary>
''' The defaults of new tasks. Reached as AppContext.Settings.Values.Tasks and
''' AppContext.Settings.Options.Defaults.
''' </summary>
Friend Class NewTaskDefaults

	Private ReadOnly _newTasks As New TaskDateOptions()

	''' <summary>The default start and due dates of a new task.</summary>
	Public ReadOnly Property NewTasks As TaskDateOptions
		Get
			Return Me._newTasks
		End Get
	End Property

End Class
