Namespace Tellenia
	''' <summary>
	''' What happens to a sticky note when its task is set done. Each value is the position of its
	''' item in the options dialog's combo; the dialog loads with the *StickyNote* names and saves
	''' with the *Sticky names, so the names at one position share a value.
	''' </summary>
	Public Enum eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone
		KeepStickyNoteOnTop = 0
		KeepStickyNoteAndFadeOut = 1
		CloseStickyNote = 2
		KeepSticky = KeepStickyNoteOnTop
		DeleteSticky = KeepStickyNoteAndFadeOut
		HideSticky = CloseStickyNote
	End Enum
End Namespace
