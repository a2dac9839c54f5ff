''' <summary>
''' How the notes editor looks and behaves, and its spell checker. Reached as
''' AppContext.Settings.Options.Notes, AppContext.Settings.Values.Notes and AppContext.Settings.Notes.
''' </summary>
Friend Class NotesOptions
	Inherits SettingsBase2

	Private ReadOnly _spellChecker As New SpellCheckerSettings()

	''' <summary>The spell checker of the notes editor.</summary>
	Public ReadOnly Property SpellChecker As SpellCheckerSettings
		Get
			Return Me._spellChecker
		End Get
	End Property

	Public Property FontName As String
		Get
			Return Me.ReadValue(Of String)("Notes.FontName", Control.DefaultFont.Name)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Notes.FontName", value)
		End Set
	End Property

	''' <summary>
	''' The size in points.
	''' </summary>
	Public Property FontSize As Single
		Get
			Return Me.ReadValue(Of Single)("Notes.FontSize", Control.DefaultFont.SizeInPoints)
		End Get
		Set(ByVal value As Single)
			Me.WriteValue(Of Single)("Notes.FontSize", value)
		End Set
	End Property

	Public Property ForeColor As Color
		Get
			Return Me.ReadValue(Of Color)("Notes.ForeColor", SystemColors.WindowText)
		End Get
		Set(ByVal value As Color)
			Me.WriteValue(Of Color)("Notes.ForeColor", value)
		End Set
	End Property

	Public Property BackColor As Color
		Get
			Return Me.ReadValue(Of Color)("Notes.BackColor", SystemColors.Window)
		End Get
		Set(ByVal value As Color)
			Me.WriteValue(Of Color)("Notes.BackColor", value)
		End Set
	End Property

	Public Property AcceptTabs As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Notes.AcceptTabs", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Notes.AcceptTabs", value)
		End Set
	End Property

	Public Property AcceptCtrlTabs As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Notes.AcceptCtrlTabs", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Notes.AcceptCtrlTabs", value)
		End Set
	End Property

	Public Property PastePlainTextWithCtrlV As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Notes.PastePlainTextWithCtrlV", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Notes.PastePlainTextWithCtrlV", value)
		End Set
	End Property

	Public Property MiniToolbarEnabled As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("Notes.MiniToolbarEnabled", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("Notes.MiniToolbarEnabled", value)
		End Set
	End Property

End Class

''' <summary>
''' The spell checker of the notes editor. Reached as AppContext.Settings.Notes.SpellChecker and,
''' under its short name, as AppContext.Settings.z.av.
''' </summary>
Friend Class SpellCheckerSettings
	Inherits SettingsBase2

	Private ReadOnly _defaultDictionary As New DictionarySettings()

	''' <summary>The dictionary the spell checker starts with.</summary>
	Public ReadOnly Property DefaultDictionary As DictionarySettings
		Get
			Return Me._defaultDictionary
		End Get
	End Property

	''' <summary>The short name of DefaultDictionary.</summary>
	Public ReadOnly Property ct As DictionarySettings
		Get
			Return Me._defaultDictionary
		End Get
	End Property

End Class

''' <summary>
''' A spell-checking dictionary, chosen by its language name; en-US, the one built in, until
''' another is chosen.
''' </summary>
Friend Class DictionarySettings
	Inherits SettingsBase2

	Public Property Language As String
		Get
			Return Me.ReadValue(Of String)("Notes.SpellChecker.DefaultDictionary.Language", "en-US")
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("Notes.SpellChecker.DefaultDictionary.Language", value)
		End Set
	End Property

End Class
