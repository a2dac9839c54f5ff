''' <summary>
''' The settings groups under the names the options dialog writes them with. These are the very
''' groups of AppContext.Settings.Values, so a value written here reads back there. Reached as
''' AppContext.Settings.Options.
''' </summary>
Partial Friend NotInheritable Class SettingsOptions

	Private ReadOnly _values As SettingsValues

	''' <summary>Hands out the groups of the given values.</summary>
	Public Sub New(ByVal values As SettingsValues)
		ArgumentGuard.c(values, NameOf(values))
		Me._values = values
	End Sub

	''' <summary>The task view (SettingsValues.TaskView).</summary>
	Public ReadOnly Property TaskView As DisplaySettings
		Get
			Return Me._values.TaskView
		End Get
	End Property

	''' <summary>Due-date rollover and archiving (SettingsValues.TaskHandling).</summary>
	Public ReadOnly Property Tasks As TaskHandlingOptions
		Get
			Return Me._values.TaskHandling
		End Get
	End Property

	''' <summary>The tree of lists (SettingsValues.Tree).</summary>
	Public ReadOnly Property Tree As TreeOptions
		Get
			Return Me._values.Tree
		End Get
	End Property

	''' <summary>The notes editor (SettingsValues.Notes).</summary>
	Public ReadOnly Property Notes As NotesOptions
		Get
			Return Me._values.Notes
		End Get
	End Property

	''' <summary>The attachments list (SettingsValues.Attachments).</summary>
	Public ReadOnly Property Attachments As AttachmentOptions
		Get
			Return Me._values.Attachments
		End Get
	End Property

	''' <summary>Sticky notes (SettingsValues.StickyNotes).</summary>
	Public ReadOnly Property StickyNotes As StickyNoteOptions
		Get
			Return Me._values.StickyNotes
		End Get
	End Property

	''' <summary>Reminders (SettingsValues.Reminders).</summary>
	Public ReadOnly Property Reminders As ReminderSettings
		Get
			Return Me._values.Reminders
		End Get
	End Property

	''' <summary>The internet connection (SettingsValues.FreeBusy).</summary>
	Public ReadOnly Property Internet As InternetOptions
		Get
			Return Me._values.FreeBusy
		End Get
	End Property

	''' <summary>Subtasks (SettingsValues.Subtasks).</summary>
	Public ReadOnly Property Subtasks As SubtaskOptions
		Get
			Return Me._values.Subtasks
		End Get
	End Property

End Class
