''' <summary>
''' How tasks are handled over time: the due-date rollover of RolloverSettings and the archiving
''' of done tasks. Reached as AppContext.Settings.Options.Tasks and
''' AppContext.Settings.Values.TaskHandling.
''' </summary>
Friend Class TaskHandlingOptions
	Inherits RolloverSettings

	Private ReadOnly _autoArchive As New AutoArchiveOptions()

	''' <summary>When done tasks are moved to the archive.</summary>
	Public ReadOnly Property AutoArchive As AutoArchiveOptions
		Get
			Return Me._autoArchive
		End Get
	End Property

End Class

''' <summary>
''' When done tasks are moved to the archive.
''' </summary>
Friend Class AutoArchiveOptions
	Inherits SettingsBase2

	''' <summary>
	''' How old, in days, a done task is when it is archived.
	''' </summary>
	Public Property Age As Integer
		Get
			Return Me.ReadValue(Of Integer)("Tasks.AutoArchive.Age", 0)
		End Get
		Set(ByVal value As Integer)
			Me.WriteValue(Of Integer)("Tasks.AutoArchive.Age", value)
		End Set
	End Property

End Class
