''' <summary>The data models of the program (DataModels), one per kind of record.</summary>
Friend Enum ModelKind
	Tasks = 0
	Tree = 1
	Priorities = 2
	Statuses = 3
	Types = 4
	Contexts = 5
	Contacts = 6
	Filters = 7
	Recurrences = 8
	Attachments = 9
End Enum
