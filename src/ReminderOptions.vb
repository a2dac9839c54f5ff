''' <summary>
''' Choices of the task editor's reminders (TaskEditorForm keeps one). None is the only choice.
''' </summary>
<Flags>
Friend Enum ReminderOptions
	None = 0
End Enum
