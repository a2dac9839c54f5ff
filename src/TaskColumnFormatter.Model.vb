Imports System.Globalization

''' <summary>
''' The task model of the open database (DataModels.ModelTasks): its table, the tasks of a list in
''' tree order, adding several tasks at once, moving tasks among their siblings, indenting and
''' outdenting them, and archiving done tasks. Moves are single steps of the undo list.
''' </summary>
Partial Friend NotInheritable Class TaskColumnFormatter
	Inherits ColumnFormatterBase(Of TaskItem2)

	Protected Overrides ReadOnly Property PermanentDeletionPriority As Integer
		Get
			Return 80
		End Get
	End Property

	''' <summary>The tasks table of the open database; InvalidOperationException when none is open.</summary>
	Protected Overrides Function iq() As Object
		If Not DataAccess.DbManager.IsRepositoryOpen Then Throw New InvalidOperationException("No database is open.")
		Return DataAccess.DbManager.Handle.Tasks
	End Function

	''' <summary>The text (a format with one place) filled in with the name of the column.</summary>
	Protected Overrides Function GetLocalizedText(ByVal key As String, ByVal columnIndex As Integer) As String
		Return String.Format(CultureInfo.CurrentCulture, key, Me.DbTable.Columns(columnIndex).Name)
	End Function

#Region "Reading"

	''' <summary>True when the task may be linked to (it is in the database and not in the trash).</summary>
	Public Function CanLinkTo(ByVal taskGuid As Guid) As Boolean
		Return Me.HasTask(taskGuid)
	End Function

	''' <summary>The tasks of the list (or of every list for Nothing) not in the trash nor archived.</summary>
	Private Function ListTasks(ByVal treeGuid As Guid?) As List(Of TaskItem2)
		Return Me.Find().Where(Function(task As TaskItem2) Not task.IsTrashed AndAlso Not task.IsArchived AndAlso (Not treeGuid.HasValue OrElse Nullable.Equals(task.TreeGuid, treeGuid))).ToList()
	End Function

	''' <summary>The tasks that share the task's list and parent, in their order (the task among them).</summary>
	Private Function SiblingsOf(ByVal task As TaskItem2) As List(Of TaskItem2)
		Return Me.ListTasks(task.TreeGuid).Where(Function(other As TaskItem2) Nullable.Equals(other.ParentGuid, task.ParentGuid)).OrderBy(Function(other As TaskItem2) other.Position).ToList()
	End Function

	''' <summary>
	''' The tasks of the list in tree order (each task followed by its subtasks): those under the
	''' parent given (all for Nothing) that the condition selects (all for Nothing), without the
	''' done ones unless includeDone, and without subtasks unless includeSubtasks. orderBy
	''' Descending gives the siblings in reverse order.
	''' </summary>
	Public Function TasksInTreeOrder(ByVal treeGuid As Guid?, ByVal where As IFilter(Of TaskItem2), ByVal orderBy As SortOrder?, ByVal parentGuid As Guid?, ByVal includeDone As Boolean, ByVal includeSubtasks As Boolean) As IList(Of TaskItem2)
		Dim selected As New HashSet(Of Guid)(Me.Find(where).Ids)
		Dim tasks As List(Of TaskItem2) = Me.ListTasks(treeGuid)
		Dim children As ILookup(Of Guid?, TaskItem2) = tasks.ToLookup(Function(task As TaskItem2) task.ParentGuid)
		Dim descending As Boolean = orderBy.HasValue AndAlso orderBy.Value = SortOrder.Descending
		Dim result As New List(Of TaskItem2)()
		Dim add As Action(Of Guid?) = Nothing
		add = Sub(parent As Guid?)
			      Dim level As IEnumerable(Of TaskItem2) = children(parent).OrderBy(Function(task As TaskItem2) task.Position)
			      If descending Then level = level.Reverse()
			      For Each task As TaskItem2 In level
				      If Not includeDone AndAlso task.Done Then Continue For
				      If selected.Contains(task.Guid) Then result.Add(task)
				      If includeSubtasks Then add(task.Guid)
			      Next
		      End Sub
		add(parentGuid)
		Return result
	End Function

#End Region

#Region "Adding"

	''' <summary>
	''' Adds one task per entry of the batch dialog (at most count of them) to the end of the list,
	''' in their order, with the defaults of new tasks; False when there is no list to add them to.
	''' </summary>
	Public Function AddTasks(ByVal form As TaskBatchForm, ByVal treeGuid As Guid?, ByVal count As Integer) As Boolean
		ArgumentGuard.c(form, StringTable.a(7220))
		If Not treeGuid.HasValue OrElse Not DataModels.ModelTree.IsToDoList(treeGuid.Value) Then
			Logger.Warn("No to-do list to add the tasks to.", Nothing)
			Return False
		End If
		Dim settings As SettingsModel = DataModels.ModelSettings
		Dim priority As Guid? = DataModels.ModelPriorities.GetNormalGuid()
		Dim status As Guid = CType(settings.GetSettings().Value(SettingsEntity.ColumnIndex.DefaultStatusGuid2), Guid)
		Dim context As Guid? = settings.Get(DataModels.ModelContexts, SettingsEntity.ColumnIndex.DefaultContextGuid2, False)
		Dim type As Guid? = settings.Get(DataModels.ModelTypes, SettingsEntity.ColumnIndex.DefaultTypeGuid2, False)
		Dim estimate As TimeSpan = settings.NewTasksTimeEstimateDefaultValue()
		Dim tasks As New List(Of TaskItem2)()
		Dim created As Date = Date.Now
		For Each entry As IItemRelation In form.ItemData.Take(Math.Max(0, count))
			Dim task As TaskItem2 = Me.DbTable.CreateItem()
			' With PreserveOrder the tasks are made a millisecond apart, so an order by creation
			' time keeps the order they were given in.
			If entry.ContainsKey(eAddCreate.PreserveOrder) AndAlso CBool(entry(eAddCreate.PreserveOrder)) Then
				task.CreationDate = created.AddMilliseconds(tasks.Count)
				task.ChangeDate = task.CreationDate
			End If
			task.TreeGuid = treeGuid.Value
			task.Name = CStr(entry(eAddCreate.Summary))
			If priority.HasValue Then task.PriorityGuid = priority.Value
			task.StatusGuid = status
			task.ContextGuid = context
			task.TypeGuid = type
			task.TimeEstimate = estimate
			tasks.Add(task)
		Next
		If tasks.Count = 0 Then Return False
		Me.a(New ModelOperation(Sub() Me.ApplyToItems(tasks, TaskStateFlags.None)))
		Return True
	End Function

#End Region

#Region "Moving"

	''' <summary>The selected tasks, in their order among their siblings (backwards with reverse).</summary>
	Private Function Selected(ByVal taskGuids As IEnumerable(Of Guid), ByVal reverse As Boolean) As List(Of TaskItem2)
		Dim tasks As List(Of TaskItem2) = Me.FindByIds(taskGuids.Distinct()).Where(Function(task As TaskItem2) task IsNot Nothing).OrderBy(Function(task As TaskItem2) task.Position).ToList()
		If reverse Then tasks.Reverse()
		Return tasks
	End Function

	''' <summary>The sibling next to the task (after it with down, else before it); Nothing at the end.</summary>
	Private Function Neighbour(ByVal task As TaskItem2, ByVal down As Boolean) As TaskItem2
		Dim siblings As List(Of TaskItem2) = Me.SiblingsOf(task)
		Dim index As Integer = siblings.FindIndex(Function(other As TaskItem2) other.Guid = task.Guid) + If(down, 1, -1)
		If index < 0 OrElse index >= siblings.Count Then Return Nothing
		Return siblings(index)
	End Function

	''' <summary>True when one of the tasks can move one place up (or down) among its siblings past a task not selected.</summary>
	Public Function CanMove(ByVal taskGuids As IEnumerable(Of Guid), ByVal down As Boolean) As Boolean
		Dim ids As New HashSet(Of Guid)(taskGuids)
		Return Me.Selected(ids, False).Any(Function(task As TaskItem2)
											   Dim other As TaskItem2 = Me.Neighbour(task, down)
											   Return other IsNot Nothing AndAlso Not ids.Contains(other.Guid)
										   End Function)
	End Function

	''' <summary>Moves each task one place up (or down) among its siblings, past the neighbouring task not selected.</summary>
	Public Sub MoveTasks(ByVal taskGuids As IEnumerable(Of Guid), ByVal down As Boolean)
		Dim ids As New HashSet(Of Guid)(taskGuids)
		Me.a(New ModelOperation(
			Sub()
				For Each selectedTask As TaskItem2 In Me.Selected(ids, down)
					Dim task As TaskItem2 = Me.GetById(selectedTask.Guid)
					Dim other As TaskItem2 = Me.Neighbour(task, down)
					If other Is Nothing OrElse ids.Contains(other.Guid) Then Continue For
					Dim siblings As List(Of TaskItem2) = Me.SiblingsOf(task)
					task.Position = siblings.FindIndex(Function(sibling As TaskItem2) sibling.Guid = task.Guid) + If(down, 1, -1)
					Me.ApplyToItem(task, TaskStateFlags.None)
				Next
			End Sub))
	End Sub

	''' <summary>True when one of the tasks has a sibling before it to become a subtask of.</summary>
	Public Function CanIndent(ByVal taskGuids As IEnumerable(Of Guid)) As Boolean
		Return Me.Selected(taskGuids, False).Any(Function(task As TaskItem2) Me.Neighbour(task, False) IsNot Nothing)
	End Function

	''' <summary>Makes each task the last subtask of the sibling before it.</summary>
	Public Sub IndentTasks(ByVal taskGuids As IEnumerable(Of Guid))
		Dim ids As List(Of Guid) = taskGuids.ToList()
		Me.a(New ModelOperation(
			Sub()
				For Each selectedTask As TaskItem2 In Me.Selected(ids, False)
					Dim task As TaskItem2 = Me.GetById(selectedTask.Guid)
					Dim parent As TaskItem2 = Me.Neighbour(task, False)
					If parent Is Nothing Then Continue For
					task.ParentGuid = parent.Guid
					task.Position = Integer.MaxValue
					Me.ApplyToItem(task, TaskStateFlags.None)
				Next
			End Sub))
	End Sub

	''' <summary>True when one of the tasks is a subtask.</summary>
	Public Function CanOutdent(ByVal taskGuids As IEnumerable(Of Guid)) As Boolean
		Return Me.Selected(taskGuids, False).Any(Function(task As TaskItem2) task.ParentGuid.HasValue)
	End Function

	''' <summary>Makes each subtask a sibling of its parent, right after it.</summary>
	Public Sub OutdentTasks(ByVal taskGuids As IEnumerable(Of Guid))
		Dim ids As List(Of Guid) = taskGuids.ToList()
		Me.a(New ModelOperation(
			Sub()
				For Each selectedTask As TaskItem2 In Me.Selected(ids, True)
					Dim task As TaskItem2 = Me.GetById(selectedTask.Guid)
					If Not task.ParentGuid.HasValue Then Continue For
					Dim parent As TaskItem2 = Me.GetById(task.ParentGuid.Value)
					Dim parentIndex As Integer = Me.SiblingsOf(parent).FindIndex(Function(sibling As TaskItem2) sibling.Guid = parent.Guid)
					task.ParentGuid = parent.ParentGuid
					task.Position = parentIndex + 1
					Me.ApplyToItem(task, TaskStateFlags.None)
				Next
			End Sub))
	End Sub

#End Region

	''' <summary>
	''' Archives the done tasks completed at least the given number of days ago (the auto-archive
	''' age of the options for Nothing).
	''' </summary>
	Public Sub ArchiveDoneTasks(ByVal ageInDays As Integer?)
		Dim age As Integer = If(ageInDays, AppContext.Settings.Options.Tasks.AutoArchive.Age)
		Dim limit As Date = Date.Now.AddDays(-age)
		Dim done As List(Of TaskItem2) = Me.ListTasks(Nothing).Where(Function(task As TaskItem2) task.Done AndAlso (Not task.CompletionDate.HasValue OrElse task.CompletionDate.Value <= limit)).ToList()
		If done.Count = 0 Then Return
		For Each task As TaskItem2 In done
			task.IsArchived = True
		Next
		Me.a(New ModelOperation(Sub() Me.ApplyToItems(done, TaskStateFlags.None)))
	End Sub

End Class
