' Pane view groups and individual views, both marked Serializable for binary serialization; Gantt
' is hidden from code completion but still valid.
Imports System.ComponentModel

Namespace Tellenia.Stdlw.Tasks.UI
	<Serializable>
	Public Enum TaskPaneViewGroupType
		Grid = 0
		Scheduler = 1
	End Enum

	<Serializable>
	Public Enum TaskPaneViewType
		Grid = 0
		Month = 1
		FullWeek = 2
		Week = 3
		WorkWeek = 4
		Day = 5
		Timeline = 6
		<EditorBrowsable(EditorBrowsableState.Never)>
		Gantt = 7
		Agenda = 8
	End Enum
End Namespace
