' Licensing session versions run from Current (0), then Stdl9 down to Stdl6, and editions are
' numbered 0 to 13 without gaps.
Namespace Tellenia.Stdlw.Licensing
	Friend Enum LicensingSessionVersion
		Current = 0
		Stdl9 = 1
		Stdl8 = 2
		Stdl7 = 3
		Stdl6 = 4
	End Enum

	Public Enum StdlEdition
		Lite = 0
		Home = 1
		Professional = 2
		Ultimate = 3
		TaskListGuru = 4
		SimpleToDoList = 5
		ChecklistSoftwareBasic = 6
		ChecklistSoftwareNotes = 7
		ChecklistSoftwareUltra = 8
		TreeNotes = 9
		DailyToDoList = 10
		MyTimeboxing = 11
		Add2Do = 12
		ToDoList = 13
	End Enum
End Namespace
