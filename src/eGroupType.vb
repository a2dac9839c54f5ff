''' <summary>
''' What a group of an export holds (ExportGroup.a): nothing yet, tasks, or one memo or
''' spreadsheet of the list tree.
''' </summary>
Friend Enum eGroupType
	None = 0
	Tasks = 1
	Memo = 2
	Spreadsheet = 3
End Enum
