Namespace Tellenia
	''' <summary>
	''' The column that printed or exported tasks are sorted by; NoSort keeps them unsorted.
	''' </summary>
	Public Enum ePrint_Step3_Sort
		NoSort = 0
		Status = 1
		TaskName = 2
		AssignedTo = 3
		ChangeDate = 4
		CompletionDate = 5
		Context = 6
		CreationDate = 7
		DueDate = 8
		PercentDone = 9
		Priority = 10
		Recurrence = 11
		ReminderDate = 12
		StartDate = 13
		TimeEstimate = 14
		TimeLeft = 15
		TimeSpent = 16
		ToDoList = 17
		ToDoListFullPath = 18
		TaskType = 19
	End Enum
End Namespace
