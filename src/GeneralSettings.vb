''' <summary>
''' What the program remembers about itself: when it first started, what the update check shows
''' and the database opened last. Reached as AppContext.Settings.General.
''' </summary>
Friend Class GeneralSettings
	Inherits SettingsBase2

	''' <summary>
	''' The day the program first started; set when it is read with none kept.
	''' </summary>
	Public Property FirstStartDate As Date?
		Get
			' The first start is the first time anyone asks; the main window asks as it opens.
			If Not Me.Store.Contains("General.FirstStartDate") Then Me.WriteValue(Of Date?)("General.FirstStartDate", Date.Now)
			Return Me.ReadValue(Of Date?)("General.FirstStartDate", Nothing)
		End Get
		Set(ByVal value As Date?)
			Me.WriteValue(Of Date?)("General.FirstStartDate", value)
		End Set
	End Property

	''' <summary>
	''' Whether the update window shows the release notes.
	''' </summary>
	Public Property ShowReleaseNotes As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("General.ShowReleaseNotes", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("General.ShowReleaseNotes", value)
		End Set
	End Property

	''' <summary>
	''' The version the user chose to skip in the update window.
	''' </summary>
	Public Property SkipVersion As String
		Get
			Return Me.ReadValue(Of String)("General.SkipVersion", String.Empty)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("General.SkipVersion", value)
		End Set
	End Property

	''' <summary>
	''' The database file opened last (kept as each one opens): the File menu's recent database opens
	''' it.
	''' </summary>
	Public Property LastDatabase As String
		Get
			Return Me.ReadValue(Of String)("General.LastDatabase", String.Empty)
		End Get
		Set(ByVal value As String)
			Me.WriteValue(Of String)("General.LastDatabase", value)
		End Set
	End Property

End Class
