Namespace Tellenia
	''' <summary>
	''' What happens to a reminder when its task is set done. Each value is the position of its
	''' item in the options dialog's combo; the dialog loads with the *Note names and saves with
	''' the *Reminder names, so the names at one position share a value.
	''' </summary>
	Public Enum eOptions_Reminder_WhenTaskWithReminderIsSetDone
		KeepNote = 0
		KeepNoteFadeOut = 1
		CloseNote = 2
		KeepReminder = KeepNote
		DeleteReminder = KeepNoteFadeOut
		HideReminder = CloseNote
	End Enum
End Namespace
