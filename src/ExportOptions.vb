Imports Tellenia

''' <summary>
''' What an export of tasks to a file takes in (TaskColumnFormatter.ExportTasks): the lists, the
''' tasks, the columns and the layout. Plain fields, filled by the caller. Fields whose type is
''' still missing from the build (the view mode, the task columns, the column
''' sort settings and the saved filter) are typed Object until those types are written.
''' </summary>
Friend NotInheritable Class ExportOptions

	''' <summary>The tree items (to-do lists, memos, spreadsheets) to export.</summary>
	Public a As IEnumerable(Of Guid) = New Guid() {}
	''' <summary>The view mode the tasks are gathered with (a Tellenia.eMain_ViewMode).</summary>
	Public b As Object
	''' <summary>The selected tasks, exported instead of whole lists when d is set.</summary>
	Public c As IEnumerable(Of Guid) = New Guid() {}
	''' <summary>True to export only the selected tasks (c).</summary>
	Public d As Boolean
	''' <summary>True to export only the tasks due between f and g.</summary>
	Public e As Boolean
	''' <summary>The start of the due date range.</summary>
	Public f As Date?
	''' <summary>The end of the due date range.</summary>
	Public g As Date?
	''' <summary>The columns to export, in order (TaskColumns.eColumns values).</summary>
	Public h As IEnumerable(Of Object) = New Object() {}
	''' <summary>How the tasks are grouped.</summary>
	Public i As ePrint_Step3_GroupBy
	''' <summary>How the tasks are sorted within their groups.</summary>
	Public j As ePrint_Step3_Sort
	''' <summary>The direction of that sort.</summary>
	Public k As Boolean
	''' <summary>The saved filter the tasks are gathered with; Nothing for none.</summary>
	Public m As Object
	''' <summary>True to write a title (o) over the first group; it takes p as well.</summary>
	Public n As Boolean
	''' <summary>The title.</summary>
	Public o As String
	''' <summary>True to write the title; it takes n as well.</summary>
	Public p As Boolean
	''' <summary>True to write the notes after the columns.</summary>
	Public t As Boolean
	''' <summary>True to write the task's number in front of the columns.</summary>
	Public u As Boolean
	''' <summary>True to write the attachments after the columns.</summary>
	Public x As Boolean
	''' <summary>True to include hidden tasks.</summary>
	Public y As Boolean
	''' <summary>The way subtasks are included when tasks are gathered.</summary>
	Public z As Object
	''' <summary>True to include the subtasks of the selected tasks.</summary>
	Public aa As Boolean
	''' <summary>The sort settings of the task list, handed to the task comparer.</summary>
	Public ab As Object
	''' <summary>The format written: CSV or HTML.</summary>
	Public ac As eExportFormat
	''' <summary>The path of the file written.</summary>
	Public ad As String
	''' <summary>The saved filters the tasks are gathered with.</summary>
	Public FilterIDs As IEnumerable(Of Guid) = New Guid() {}
	''' <summary>True when a filter was used, so an empty result says so.</summary>
	Public FilterUsed As Boolean

End Class
