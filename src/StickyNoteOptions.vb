''' <summary>
''' The defaults of new sticky notes and what happens to a note when its task is set done. Reached as
''' AppContext.Settings.Options.StickyNotes and AppContext.Settings.Values.StickyNotes.
''' </summary>
Friend Class StickyNoteOptions
	Inherits SettingsBase2

	''' <summary>
	''' Reads Color.Empty until a colour has been written, so an unset default can be told apart
	''' from any chosen colour.
	''' </summary>
	Public Property DefaultBackColor As Color
		Get
			Return Me.ReadValue(Of Color)("StickyNotes.DefaultBackColor", Color.Empty)
		End Get
		Set(ByVal value As Color)
			' The key must match the getter's key exactly, or the written value would never be
			' read back.
			Me.WriteValue(Of Color)("StickyNotes.DefaultBackColor", value)
		End Set
	End Property

	''' <summary>
	''' The transparency of a new note, in percent.
	''' </summary>
	Public Property DefaultTransparency As Integer
		Get
			' Reads 0 when nothing is stored. No range check is made here, so any written number
			' comes back as is.
			Return Me.ReadValue(Of Integer)("StickyNotes.DefaultTransparency", 0)
		End Get
		Set(ByVal value As Integer)
			Me.WriteValue(Of Integer)("StickyNotes.DefaultTransparency", value)
		End Set
	End Property

	Public Property DefaultAlwaysOnTop As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("StickyNotes.DefaultAlwaysOnTop", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("StickyNotes.DefaultAlwaysOnTop", value)
		End Set
	End Property

	''' <summary>
	''' Off until set, like each Boolean default in this class.
	''' </summary>
	Public Property DefaultShowTaskNotes As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("StickyNotes.DefaultShowTaskNotes", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("StickyNotes.DefaultShowTaskNotes", value)
		End Set
	End Property

	Public Property ColorBasedOnTaskPriority As Boolean
		Get
			Return Me.ReadValue(Of Boolean)("StickyNotes.ColorBasedOnTaskPriority", False)
		End Get
		Set(ByVal value As Boolean)
			Me.WriteValue(Of Boolean)("StickyNotes.ColorBasedOnTaskPriority", value)
		End Set
	End Property

	Public Property WhenTaskWithStickyNoteIsSetDone As Tellenia.eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone
		Get
			' With no stored choice, a note is kept on top when its task is set done.
			Return Me.ReadValue(Of Tellenia.eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone)("StickyNotes.WhenTaskWithStickyNoteIsSetDone", Tellenia.eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone.KeepStickyNoteOnTop)
		End Get
		Set(ByVal value As Tellenia.eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone)
			' The enum value is written through the same key the getter reads.
			Me.WriteValue(Of Tellenia.eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone)("StickyNotes.WhenTaskWithStickyNoteIsSetDone", value)
		End Set
	End Property

End Class
