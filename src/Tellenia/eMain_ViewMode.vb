Namespace Tellenia
	''' <summary>
	''' Which lists' tasks the main window shows: the selected to-do list, the selected list with
	''' its sub-lists, or all lists. The numbers are those the saved filters store (Filter.eMain_ViewMode);
	''' Unknown stands for no choice.
	''' </summary>
	Public Enum eMain_ViewMode
		Unknown = -1
		SelectedLog = 0
		SelectedLogAndSubLogs = 1
		AllLogs = 2
	End Enum
End Namespace
