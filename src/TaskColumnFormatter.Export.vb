Imports Tellenia

''' <summary>
''' The export of tasks (ExportTasks) in the task model: the tasks, memos and spreadsheets chosen
''' are grouped (GroupForExport) and written as a CSV file (WriteCsv) or an HTML page (WriteHtml, in
''' TaskColumnFormatter.Html.vb); FormatTimeOfDay writes the time of a task's change in the XML export.
''' </summary>
Partial Friend NotInheritable Class TaskColumnFormatter
	Inherits ColumnFormatterBase(Of TaskItem2)

	''' <summary>
	''' The groups of an export: one group of tasks per to-do list, in the order the lists first
	''' appear among the tasks, then a group for each memo and each spreadsheet. No grouping choice
	''' other than none exists, so groupBy gives the same groups for every value.
	''' </summary>
	Private Function GroupForExport(ByVal groupBy As ePrint_Step3_GroupBy, ByVal tasks As IEnumerable(Of TaskItem2), ByVal memoGuids As IEnumerable(Of Guid), ByVal spreadsheetGuids As IEnumerable(Of Guid)) As ExportData
		Dim data As New ExportData()
		Dim taskList As List(Of TaskItem2) = If(tasks, Enumerable.Empty(Of TaskItem2)()).ToList()

		For Each listGuid As Guid In taskList.Select(Function(task) task.TreeGuid).Distinct().ToList()
			Dim listName As String = DataModels.ModelTree.GetById(listGuid).DisplayName
			Dim group As ExportGroup = Me.FilterByGuid(Function(task) CType(task.TreeGuid, Guid?), listGuid, taskList, listName, listName)
			If group Is Nothing Then Continue For
			group.a = eGroupType.Tasks
			group.e = listGuid
			Me.AddGroupIfNotEmpty(data, group)
		Next

		Me.AddTreeItemGroups(data, memoGuids, eGroupType.Memo)
		Me.AddTreeItemGroups(data, spreadsheetGuids, eGroupType.Spreadsheet)
		Return data
	End Function

	''' <summary>Adds a group for each memo or spreadsheet, headed by its name.</summary>
	Private Sub AddTreeItemGroups(ByVal data As ExportData, ByVal treeGuids As IEnumerable(Of Guid), ByVal type As eGroupType)
		If treeGuids Is Nothing Then Return
		For Each treeGuid As Guid In treeGuids
			Dim name As String = DataModels.ModelTree.GetById(treeGuid).DisplayName
			Dim group As ExportGroup = Me.CreateGroup(name)
			group.b = HtmlUtil.HtmlEncodeWithBreaks(name, True)
			group.a = type
			group.e = treeGuid
			data.a.Add(group)
		Next
	End Sub

	''' <summary>Writes the groups to the CSV file options.ad names.</summary>
	Private Function WriteCsv(ByVal options As ExportOptions, ByVal data As ExportData) As Boolean
		Return Me.WriteGroups(options, data)
	End Function

	''' <summary>The time of day of the moment, as hours, minutes and seconds.</summary>
	Private Function FormatTimeOfDay(ByVal value As Date) As String
		Return value.ToString("HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
	End Function

	''' <summary>Orders two tasks of a list by their places in it (the list's manual order).</summary>
	Private Function CompareByPosition(ByVal x As TaskItem2, ByVal y As TaskItem2) As Integer
		Return x.GetValue(Of Integer)(ColumnCatalog.StandardColumns.Position).CompareTo(y.GetValue(Of Integer)(ColumnCatalog.StandardColumns.Position))
	End Function

	''' <summary>The task's key.</summary>
	Private Function GetTaskKey(ByVal task As TaskItem2) As Guid
		Return task.Guid
	End Function

End Class
