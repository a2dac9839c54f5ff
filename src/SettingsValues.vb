''' <summary>
''' The settings groups as the program reads them, and the shared store under its other name:
''' the generated settings classes read and write their values through the store methods here.
''' Reached as AppContext.Settings.Values and, under its short name, AppContext.Settings.z. Each
''' group is made once; AppContext.Settings.Options hands out the same groups under the names the
''' options dialog writes them with.
''' </summary>
Partial Friend NotInheritable Class SettingsValues

	Private ReadOnly _store As SettingsStore
	Private ReadOnly _taskView As New DisplaySettings()
	Private ReadOnly _taskHandling As New TaskHandlingOptions()
	Private ReadOnly _tree As New TreeOptions()
	Private ReadOnly _notes As New NotesOptions()
	Private ReadOnly _attachments As New AttachmentOptions()
	Private ReadOnly _stickyNotes As New StickyNoteOptions()
	Private ReadOnly _reminders As New ReminderSettings()
	Private ReadOnly _internet As New InternetOptions()
	Private ReadOnly _subtasks As New SubtaskOptions()
	Private ReadOnly _recurrence As New RecurrenceObsoleteSettings()

	''' <summary>Makes the groups over the given store.</summary>
	Public Sub New(ByVal store As SettingsStore)
		ArgumentGuard.c(store, NameOf(store))
		Me._store = store
	End Sub

#Region " Groups "

	''' <summary>The task view: font, colors, coloring and the scheduler.</summary>
	Public ReadOnly Property TaskView As DisplaySettings
		Get
			Return Me._taskView
		End Get
	End Property

	''' <summary>Due-date rollover and archiving of done tasks.</summary>
	Public ReadOnly Property TaskHandling As TaskHandlingOptions
		Get
			Return Me._taskHandling
		End Get
	End Property

	''' <summary>The tree of lists.</summary>
	Public ReadOnly Property Tree As TreeOptions
		Get
			Return Me._tree
		End Get
	End Property

	''' <summary>The notes editor.</summary>
	Public ReadOnly Property Notes As NotesOptions
		Get
			Return Me._notes
		End Get
	End Property

	''' <summary>The attachments list.</summary>
	Public ReadOnly Property Attachments As AttachmentOptions
		Get
			Return Me._attachments
		End Get
	End Property

	''' <summary>Sticky notes.</summary>
	Public ReadOnly Property StickyNotes As StickyNoteOptions
		Get
			Return Me._stickyNotes
		End Get
	End Property

	''' <summary>Reminders.</summary>
	Public ReadOnly Property Reminders As ReminderSettings
		Get
			Return Me._reminders
		End Get
	End Property

	''' <summary>The internet connection (proxy) that free/busy look-ups and updates use.</summary>
	Public ReadOnly Property FreeBusy As InternetOptions
		Get
			Return Me._internet
		End Get
	End Property

	''' <summary>Subtasks.</summary>
	Public ReadOnly Property Subtasks As SubtaskOptions
		Get
			Return Me._subtasks
		End Get
	End Property

	''' <summary>The short name of TaskView.</summary>
	Public ReadOnly Property cc As DisplaySettings
		Get
			Return Me._taskView
		End Get
	End Property

	''' <summary>The short name of Notes.SpellChecker.</summary>
	Public ReadOnly Property av As SpellCheckerSettings
		Get
			Return Me._notes.SpellChecker
		End Get
	End Property

	''' <summary>The recurrence options that older versions kept in the settings.</summary>
	Public ReadOnly Property cf As RecurrenceObsoleteSettings
		Get
			Return Me._recurrence
		End Get
	End Property

#End Region

#Region " Store "

	''' <summary>The same as SettingsStore.GetValue.</summary>
	Public Function GetValue(Of T)(ByVal key As String, ByVal mustExist As Boolean) As T
		Return Me._store.GetValue(Of T)(key, mustExist)
	End Function

	''' <summary>The same as SettingsStore.SetValue.</summary>
	Public Sub SetValue(Of T)(ByVal key As String, ByVal value As T, ByVal silent As Boolean)
		Me._store.SetValue(Of T)(key, value, silent)
	End Sub

	''' <summary>The same as SettingsStore.AddChangedHandler.</summary>
	Public Sub AddValueChangedHandler(Of T)(ByVal key As String, ByVal handler As ValueChangedHandler(Of T))
		Me._store.AddChangedHandler(Of T)(key, handler)
	End Sub

	''' <summary>The same as SettingsStore.RemoveChangedHandler.</summary>
	Public Sub RemoveValueChangedHandler(Of T)(ByVal key As String, ByVal handler As ValueChangedHandler(Of T))
		Me._store.RemoveChangedHandler(Of T)(key, handler)
	End Sub

	''' <summary>The same as SettingsStore.AddMapChangedHandler.</summary>
	Public Sub AddMapChangedHandler(Of TKey, TValue)(ByVal key As String, ByVal handler As MapChangedHandler(Of TKey, TValue))
		Me._store.AddMapChangedHandler(Of TKey, TValue)(key, handler)
	End Sub

	''' <summary>The same as SettingsStore.RemoveMapChangedHandler.</summary>
	Public Sub RemoveMapChangedHandler(Of TKey, TValue)(ByVal key As String, ByVal handler As MapChangedHandler(Of TKey, TValue))
		Me._store.RemoveMapChangedHandler(Of TKey, TValue)(key, handler)
	End Sub

#End Region

End Class
