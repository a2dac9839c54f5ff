''' <summary>
''' The columns of the task list. Only eColumns so far; the rest of the class (display names and
''' types) belongs with the task model.
''' </summary>
Partial Friend Class TaskColumns

	''' <summary>
	''' The task list columns. A new database stores their numbers in its column table, so the
	''' numbers must not change.
	''' </summary>
	Public Enum eColumns
		Name
		Priority
		Type
		DueDate
		DaysLeft
		StartDate
		CompletionDate
		HideUntil
		Flags
		Status
		PercentDone
		AssignedTo
		Context
		TimeEstimate
		TimeSpent
		TimeLeft
		CreationDate
		ChangeDate
		Reminder
		Recurrence
		NotesPreview
		ID
		ToDoList
		ToDoListFullPath
	End Enum

End Class
