''' <summary>
''' The part of the main window that last had the focus; the undo and redo commands act on it:
''' the notes (b), the spreadsheet (f) or, for any other part, the tasks and lists.
''' </summary>
Friend Enum FocusedPanel
	''' <summary>The task pane.</summary>
	TaskPane = 0
	''' <summary>The notes editor.</summary>
	b = 1
	''' <summary>The spreadsheet.</summary>
	f = 2
End Enum
