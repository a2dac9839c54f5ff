Imports ComponentOwl.BetterListView
Imports Tellenia

''' <summary>
''' The tasks an export gathers (ExportTasks in TaskColumnFormatter.DocumentExport.vb): the to-do lists a view
''' mode shows, their tasks in the order of the task list (each task followed by its subtasks),
''' without hidden tasks unless asked for, and the tasks a condition and the saved filters select.
''' </summary>
Partial Friend NotInheritable Class TaskColumnFormatter
	Inherits ColumnFormatterBase(Of TaskItem2)

	''' <summary>
	''' The node a task stands under in a task query: its parent task, or its to-do list for a task
	''' at the top of the list.
	''' </summary>
	Private Function ParentNodeKey(ByVal task As TaskItem2) As Guid
		Return If(task.ParentGuid, task.TreeGuid).GetValueOrDefault()
	End Function

	''' <summary>Keeps the rows the query read until the returned object is disposed.</summary>
	Private Function BeginQueryBatch(Of F, E, C)(ByVal query As TaskQueryResult(Of Guid, TaskItem2, Guid, F, TaskSorter, E, C)) As IDisposable
		ArgumentGuard.c(query, StringTable.a(7220))
		Return query.BeginBatch()
	End Function

	''' <summary>
	''' The tasks, each followed by its subtasks in the query (only the direct ones with
	''' directOnly), each task once.
	''' </summary>
	Private Function WithSubtasks(Of F, E, C)(ByVal tasks As IEnumerable(Of TaskItem2), ByVal directOnly As Boolean, ByVal query As TaskQueryResult(Of Guid, TaskItem2, Guid, F, TaskSorter, E, C)) As IEnumerable(Of TaskItem2)
		ArgumentGuard.c(tasks, StringTable.a(52021))
		ArgumentGuard.c(query, StringTable.a(7220))
		Dim result As New List(Of TaskItem2)()
		Dim seen As New HashSet(Of Guid)()
		Dim add As Action(Of TaskItem2, Integer) = Nothing
		add = Sub(task As TaskItem2, depth As Integer)
			      If Not seen.Add(task.Guid) Then Return
			      result.Add(task)
			      If directOnly AndAlso depth > 0 Then Return
			      For Each child As TaskItem2 In query.Children(task.Guid)
				      add(child, depth + 1)
			      Next
		      End Sub
		For Each task As TaskItem2 In tasks
			add(task, 0)
		Next
		Return result
	End Function

	''' <summary>
	''' The keys of the tasks in the order the task list shows them: through the lists the view
	''' mode shows from the list given, each task before its subtasks, siblings by the sort
	''' settings (a SortSpec) or by their places. Tasks outside those lists follow in their order.
	''' </summary>
	Private Function InTaskListOrder(ByVal treeGuid As Guid, ByVal tasks As IEnumerable(Of TaskItem2), ByVal viewMode As Object, ByVal sortSettings As Object) As IEnumerable(Of Guid)
		ArgumentGuard.c(tasks, StringTable.a(52021))
		Dim given As List(Of Guid) = tasks.Select(Function(task As TaskItem2) task.Guid).Distinct().ToList()
		Dim wanted As New HashSet(Of Guid)(given)
		Dim sort As SortSpec? = Nothing
		If TypeOf sortSettings Is SortSpec Then sort = DirectCast(sortSettings, SortSpec)
		Dim ordered As New List(Of Guid)(given.Count)
		For Each listGuid As Guid In Me.ListsInView(New Guid() {treeGuid}, viewMode)
			Me.WalkList(listGuid, Nothing, sort,
				Function(task As TaskItem2, aboveTaken As Boolean) As Boolean?
					If wanted.Remove(task.Guid) Then ordered.Add(task.Guid)
					Return True
				End Function)
		Next
		ordered.AddRange(given.Where(Function(id As Guid) wanted.Contains(id)))
		Return ordered
	End Function

	''' <summary>
	''' The tasks of the lists the view mode shows (see GatherVisible), as a query result, that the
	''' condition and the saved filters (see WithSavedFilters) select.
	''' </summary>
	Friend Function QueryVisibleTasks(ByVal treeGuids As IEnumerable(Of Guid), ByVal filterIds As IList(Of Guid?), ByVal savedFilter As Object, ByVal viewMode As Object, ByVal showHidden As Boolean, ByVal filterSubtasks As Object, ByVal filter As IFilter(Of TaskItem2)) As QueryResult(Of TaskItem2)
		Return New QueryResult(Of TaskItem2)(Me.GatherVisible(treeGuids, viewMode, showHidden, filterSubtasks, Me.WithSavedFilters(filter, filterIds, savedFilter), Nothing, True, Nothing))
	End Function

	''' <summary>
	''' The condition joined by And with the conditions of the saved filters: those with the ids
	''' (an id of a filter no longer kept is passed over) and savedFilter when it is a filter
	''' (FilterState). Nothing when none of them selects anything.
	''' </summary>
	Private Function WithSavedFilters(ByVal filter As IFilter(Of TaskItem2), ByVal filterIds As IEnumerable(Of Guid?), ByVal savedFilter As Object) As IFilter(Of TaskItem2)
		Dim states As New List(Of FilterState)()
		If filterIds IsNot Nothing Then
			For Each id As Guid? In filterIds
				If id.HasValue AndAlso DataModels.ModelFilters.HasTask(id) Then states.Add(DataModels.ModelFilters.GetById(id.Value))
			Next
		End If
		If TypeOf savedFilter Is FilterState Then states.Add(DirectCast(savedFilter, FilterState))
		Dim condition As Expression2 = If(filter Is Nothing, Nothing, filter.Expression)
		For Each state As FilterState In states
			Dim part As IFilter(Of TaskItem2) = state.CreateCondition()
			If part Is Nothing Then Continue For
			condition = If(condition Is Nothing, part.Expression, TypedFactory(Of Expression2).Default.CreateBinary(condition, OperatorKind.And, part.Expression))
		Next
		If condition Is Nothing Then Return Nothing
		Return New boa(Of TaskItem2, IFilter(Of TaskItem2), Boolean?, IFilter(Of TaskItem2), Boolean?)(condition)
	End Function

	''' <summary>
	''' Fills the list view with the tasks of the lists the view mode shows (see GatherVisible): an
	''' item per task in the task list's order, its id as tag, a cell per column of the view (whose
	''' tag names the task column; the name for a view without such columns) written by visualInfo.
	''' The list is emptied first unless append; the tasks of selectTaskIds are then selected.
	''' The condition and the saved filters (filterIds, savedFilter) select the tasks (see
	''' WithSavedFilters).
	''' </summary>
	Private Sub FillListView(ByVal listView As AttachmentListView, ByVal treeGuids As IEnumerable(Of Guid), ByVal filterIds As IList(Of Guid?), ByVal savedFilter As Object, ByVal viewMode As Object,
				   ByVal selectTaskIds As IEnumerable(Of Guid), ByVal append As Boolean, ByVal includeDone As Boolean, ByVal secondarySort As SortSpec?, ByVal showHidden As Boolean,
				   ByVal filterSubtasks As Object, ByVal parentGuid As Guid?, ByVal filter As IFilter(Of TaskItem2), ByVal visualInfo As Func(Of TaskColumns.eColumns, TaskItem2, String))
		ArgumentGuard.c(listView, StringTable.a(7220))
		ArgumentGuard.c(visualInfo, StringTable.a(7220))
		Dim columns As List(Of TaskColumns.eColumns) = listView.Columns.Cast(Of ColumnHeader)().
			Where(Function(header As ColumnHeader) TypeOf header.Tag Is TaskColumns.eColumns).
			Select(Function(header As ColumnHeader) CType(header.Tag, TaskColumns.eColumns)).ToList()
		If columns.Count = 0 Then columns.Add(TaskColumns.eColumns.Name)
		listView.BeginUpdate()
		Try
			If Not append Then listView.Items.Clear()
			For Each task As TaskItem2 In Me.GatherVisible(treeGuids, viewMode, showHidden, filterSubtasks, Me.WithSavedFilters(filter, filterIds, savedFilter), secondarySort, includeDone, parentGuid)
				Dim item As New BetterListViewItem(columns.Select(Function(column As TaskColumns.eColumns) visualInfo(column, task)).ToArray())
				item.Tag = task.Guid
				listView.Items.Add(item)
			Next
		Finally
			listView.EndUpdate()
		End Try
		If selectTaskIds IsNot Nothing Then
			For Each id As Guid In selectTaskIds
				listView.r(id)
			Next
		End If
	End Sub

	''' <summary>The text of a task's cell in a column, as the task list writes it.</summary>
	Private ReadOnly Property TaskVisualInfo As Func(Of TaskColumns.eColumns, TaskItem2, String)
		Get
			Return Function(column As TaskColumns.eColumns, task As TaskItem2) ColumnRenderer.au(column, task, Nothing).a
		End Get
	End Property

#Region "Gathering"

	''' <summary>
	''' The to-do lists the view mode shows, in tree order: all lists, the lists given with their
	''' sub-lists, or (for the others) the lists given.
	''' </summary>
	Private Function ListsInView(ByVal treeGuids As IEnumerable(Of Guid), ByVal viewMode As Object) As IList(Of Guid)
		Dim chosen As New HashSet(Of Guid)(If(treeGuids, Enumerable.Empty(Of Guid)()))
		Dim mode As eMain_ViewMode = If(viewMode Is Nothing, eMain_ViewMode.Unknown, CType(viewMode, eMain_ViewMode))
		Dim lists As IList(Of Guid) = DataModels.ModelTree.ToDoListIds()
		Select Case mode
			Case eMain_ViewMode.AllLogs
				Return lists
			Case eMain_ViewMode.SelectedLogAndSubLogs
				Return lists.Where(Function(id As Guid) Me.IsInOrUnder(id, chosen)).ToList()
			Case Else
				Return lists.Where(Function(id As Guid) chosen.Contains(id)).ToList()
		End Select
	End Function

	''' <summary>True when the tree item is one of the items given or stands under one of them.</summary>
	Private Function IsInOrUnder(ByVal treeGuid As Guid, ByVal roots As HashSet(Of Guid)) As Boolean
		Dim current As Guid? = treeGuid
		Dim steps As Integer = 0
		While current.HasValue AndAlso steps < 1000
			If roots.Contains(current.Value) Then Return True
			Dim item As TreeItem = DataModels.ModelTree.FindById(current.Value)
			If item Is Nothing Then Return False
			current = item.ParentGuid
			steps += 1
		End While
		Return False
	End Function

	''' <summary>
	''' The tasks of the lists the view mode shows, in the task list's order: each task followed by
	''' its subtasks (from under the parent task given; the whole lists for Nothing), siblings by
	''' the sort given or by their places. A hidden task (unless showHidden) and a done task
	''' (unless includeDone) are left out with their subtasks. With a filter only the tasks it
	''' selects are taken, and, unless filterSubtasks is True, the subtasks of a task taken.
	''' </summary>
	Private Function GatherVisible(ByVal treeGuids As IEnumerable(Of Guid), ByVal viewMode As Object, ByVal showHidden As Boolean, ByVal filterSubtasks As Object, ByVal filter As IFilter(Of TaskItem2),
								   ByVal sort As SortSpec?, ByVal includeDone As Boolean, ByVal parentGuid As Guid?) As List(Of TaskItem2)
		Dim passing As HashSet(Of Guid) = Nothing
		If filter IsNot Nothing Then passing = New HashSet(Of Guid)(Me.Find(filter).Ids)
		Dim visible As HashSet(Of Guid) = Nothing
		If Not showHidden Then visible = New HashSet(Of Guid)(Me.Find(Columns.NotHiddenConst).Ids)
		Dim subtasksFiltered As Boolean = filterSubtasks IsNot Nothing AndAlso CBool(filterSubtasks)
		Dim result As New List(Of TaskItem2)()
		For Each listGuid As Guid In Me.ListsInView(treeGuids, viewMode)
			Me.WalkList(listGuid, parentGuid, sort,
				Function(task As TaskItem2, aboveTaken As Boolean) As Boolean?
					If visible IsNot Nothing AndAlso Not visible.Contains(task.Guid) Then Return Nothing
					If Not includeDone AndAlso task.Done Then Return Nothing
					Dim taken As Boolean = passing Is Nothing OrElse passing.Contains(task.Guid) OrElse (aboveTaken AndAlso Not subtasksFiltered)
					If taken Then result.Add(task)
					Return taken
				End Function)
		Next
		Return result
	End Function

	''' <summary>
	''' Walks the tasks of the list depth first, each task before its subtasks, from under the
	''' parent task given (the top of the list for Nothing); siblings by the sort given (the text of
	''' its column, in its direction) or by their places. visit is given each task and whether the
	''' task above it was taken, and answers whether this one is taken; Nothing skips its subtasks.
	''' </summary>
	Private Sub WalkList(ByVal listGuid As Guid, ByVal parentGuid As Guid?, ByVal sort As SortSpec?, ByVal visit As Func(Of TaskItem2, Boolean, Boolean?))
		Dim children As ILookup(Of Guid?, TaskItem2) = Me.ListTasks(listGuid).ToLookup(Function(task As TaskItem2) task.ParentGuid)
		Dim column As TaskColumns = Nothing
		If sort.HasValue Then column = DataModels.ModelColumns.e().FirstOrDefault(Function(info As TaskColumns) info.Guid = sort.Value.ColumnGuid)
		Dim walk As Action(Of Guid?, Boolean) = Nothing
		walk = Sub(parent As Guid?, parentTaken As Boolean)
			       Dim level As IEnumerable(Of TaskItem2) = children(parent).OrderBy(Function(task As TaskItem2) task.Position)
			       If column IsNot Nothing Then
				       Dim text As Func(Of TaskItem2, String) = Function(task As TaskItem2) ColumnRenderer.au(column.Type, task, Nothing).a
				       level = If(sort.Value.Descending,
					       level.OrderByDescending(text, StringComparer.CurrentCultureIgnoreCase),
					       level.OrderBy(text, StringComparer.CurrentCultureIgnoreCase))
			       End If
			       For Each task As TaskItem2 In level.ToList()
				       Dim taken As Boolean? = visit(task, parentTaken)
				       If taken.HasValue Then walk(task.Guid, taken.Value)
			       Next
		       End Sub
		walk(parentGuid, False)
	End Sub

#End Region

End Class
