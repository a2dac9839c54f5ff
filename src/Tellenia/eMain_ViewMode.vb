Namespace Tellenia
	''' <summary>
	''' Which to-do lists the task list shows: the selected list, the selected list with its
	''' sub-lists, or every list. The stored values follow the saved filters' view modes
	''' (Filter.eMain_ViewMode); Unknown stands for no view mode.
	''' </summary>
	Public Enum eMain_ViewMode
		Unknown = -1
		SelectedLog = 0
		SelectedLogAndSubLogs = 1
		AllLogs = 2
	End Enum
End Namespace
