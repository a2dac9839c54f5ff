''' <summary>
''' The base of the importers of other programs' to-do lists: it adds the imported contexts and
''' projects (as task types) to the open database, finds the statuses of done and open tasks, and
''' stores the imported tasks with their project and reminders.
''' </summary>
Friend MustInherit Class ImporterBase

	Private _statusActive As Guid?
	Private _statusCompleted As Guid?

	Protected Sub New()
	End Sub

	''' <summary>
	''' Starts an import with the statuses of open and done tasks given (key False: open, True:
	''' done); Nothing makes the import read them from the open database when first needed.
	''' </summary>
	Protected Sub SetImportState(ByVal statuses As IDictionary(Of Boolean, Guid))
		Me._statusActive = Nothing
		Me._statusCompleted = Nothing
		If statuses Is Nothing Then Return
		Dim id As Guid
		If statuses.TryGetValue(False, id) Then Me._statusActive = id
		If statuses.TryGetValue(True, id) Then Me._statusCompleted = id
	End Sub

	''' <summary>The status of imported open tasks: the database's status of unchecked tasks, or its default status.</summary>
	Protected ReadOnly Property StatusActiveGuid As Guid
		Get
			If Not Me._statusActive.HasValue Then Me._statusActive = StatusFor(SettingsEntity.ColumnIndex.UncheckedStatusGuid2)
			Return Me._statusActive.Value
		End Get
	End Property

	''' <summary>The status of imported done tasks: the database's status of checked tasks, or its default status.</summary>
	Protected ReadOnly Property StatusCompletedGuid As Guid
		Get
			If Not Me._statusCompleted.HasValue Then Me._statusCompleted = StatusFor(SettingsEntity.ColumnIndex.CheckedStatusGuid2)
			Return Me._statusCompleted.Value
		End Get
	End Property

	Private Shared Function StatusFor(ByVal column As SettingsEntity.ColumnIndex) As Guid
		Dim id As Guid? = DataModels.ModelSettings.Get(DataModels.ModelStatuses, column, False)
		If id.HasValue Then Return id.Value
		Return CType(DataModels.ModelSettings.GetSettings().Value(SettingsEntity.ColumnIndex.DefaultStatusGuid2), Guid)
	End Function

	''' <summary>Removes for good the tasks in the trash, before tasks are imported.</summary>
	Protected Sub CleanDatabaseData(ByVal tasks As ColumnCatalog)
		ArgumentGuard.c(tasks, StringTable.a(7220))
		Dim trashed As List(Of TaskItem2) = tasks.InternalTable.QueryRows(Nothing).Where(Function(task As TaskItem2) task.IsTrashed).ToList()
		If trashed.Count = 0 Then Return
		For Each task As TaskItem2 In trashed
			task.IsDeleted = True
		Next
		tasks.InternalTable.AddRange(trashed)
	End Sub

	''' <summary>Maps each name to a context of the database, adding those it has not (by name, ignoring case).</summary>
	Protected Sub ImportContexts(ByVal names As List(Of String), ByVal contexts As Dictionary(Of String, Guid))
		Dim model As ContextModel = DataModels.ModelContexts
		ImportNames(names, contexts, model.a().ToDictionary(Function(item As ContextInfo) item.Name, Function(item As ContextInfo) item.Guid, StringComparer.CurrentCultureIgnoreCase),
			Function(name As String)
				Dim item As ContextInfo = DataAccess.DbManager.Handle.Contexts.CreateItem()
				item.Name = name
				model.ApplyToItem(item, TaskStateFlags.None)
				Return item.Guid
			End Function)
	End Sub

	''' <summary>Maps each project name to a task type of the database, adding those it has not (by name, ignoring case).</summary>
	Protected Sub ImportProjects(ByVal names As List(Of String), ByVal projects As Dictionary(Of String, Guid))
		Dim model As TypeModel = DataModels.ModelTypes
		ImportNames(names, projects, model.a().ToDictionary(Function(item As TypeInfo) item.Name, Function(item As TypeInfo) item.Guid, StringComparer.CurrentCultureIgnoreCase),
			Function(name As String)
				Dim item As TypeInfo = DataAccess.DbManager.Handle.Types.CreateItem()
				item.Name = name
				model.ApplyToItem(item, TaskStateFlags.None)
				Return item.Guid
			End Function)
	End Sub

	Private Shared Sub ImportNames(ByVal names As List(Of String), ByVal map As Dictionary(Of String, Guid), ByVal existing As Dictionary(Of String, Guid), ByVal add As Func(Of String, Guid))
		ArgumentGuard.c(names, StringTable.a(52021))
		ArgumentGuard.c(map, StringTable.a(52021))
		For Each name As String In names
			If String.IsNullOrWhiteSpace(name) OrElse map.ContainsKey(name) Then Continue For
			Dim id As Guid
			If Not existing.TryGetValue(name, id) Then
				id = add(name)
				existing(name) = id
			End If
			map(name) = id
		Next
	End Sub

	''' <summary>
	''' Stores the imported tasks (each with the task type of its first project) and their
	''' reminders, then reports them to the task model's views.
	''' </summary>
	Protected Sub CreateDatabaseItems(ByVal tasks As List(Of TaskItem2), ByVal taskProjects As Dictionary(Of Guid, IEnumerable(Of Guid)), ByVal reminders As List(Of KeyValuePair(Of Assignee, TaskItem2)), ByVal contacts As IDictionary(Of Guid, IEnumerable(Of Guid)), ByVal attachments As IDictionary(Of Guid, IEnumerable(Of Guid)))
		ArgumentGuard.c(tasks, StringTable.a(52021))
		If taskProjects IsNot Nothing Then
			For Each task As TaskItem2 In tasks
				Dim projectIds As IEnumerable(Of Guid) = Nothing
				If taskProjects.TryGetValue(task.Guid, projectIds) AndAlso projectIds.Any() Then task.TypeGuid = projectIds.First()
			Next
		End If
		DataModels.ModelTasks.ApplyToItems(tasks, TaskStateFlags.None)
		If reminders IsNot Nothing AndAlso reminders.Count > 0 Then
			For Each pair As KeyValuePair(Of Assignee, TaskItem2) In reminders
				pair.Key.TaskGuid = pair.Value.Guid
			Next
			DataAccess.DbManager.Handle.Reminders.InternalTable.AddRange(reminders.Select(Function(pair) pair.Key).ToList())
		End If
	End Sub

End Class
