Imports DevExpress.XtraBars

''' <summary>
''' The handlers of the Edit menu (InitializeEditMenu): undo and redo (the notes editor's own, or
''' the data models' undo list), cut, copy and paste of tasks, of tree items and of notes text,
''' the task selections, finding tasks and cleaning up done tasks.
''' </summary>
Partial Friend Class MainForm
	Inherits FormBase

	''' <summary>The tasks cut or copied last (their ids), for Paste.</summary>
	Private _clipboardTaskIds As New List(Of Guid)()
	''' <summary>The tree item cut or copied last, for Paste in the tree.</summary>
	Private _clipboardTreeId As Guid?
	''' <summary>True when the tasks or tree item on the clipboard were cut: pasting moves them.</summary>
	Private _clipboardIsCut As Boolean
	''' <summary>The text searched for last, and the task found last, for Find again.</summary>
	Private _findText As String = String.Empty
	Private _findLastTaskId As Guid?

#Region " Undo, redo "

	''' <summary>Takes back the last change of the part in focus: the notes editor's, or the last step of the data models.</summary>
	Private Sub menuActionUndo(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Select Case Me.LastFocused
			Case FocusedPanel.b
				If Me.rtbNotes.CanUndo Then Me.rtbNotes.Undo()
			Case FocusedPanel.f
				' The spreadsheet keeps no undo list of its own to take back.
			Case Else
				DataModels.ModelManager.Undo()
				Me.ShowModelChanges()
		End Select
		Me.UpdateUndoRedoMenu()
	End Sub

	''' <summary>Makes the last change taken back again, in the part in focus.</summary>
	Private Sub menuActionRedo(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Select Case Me.LastFocused
			Case FocusedPanel.b
				If Me.rtbNotes.CanRedo Then Me.rtbNotes.Redo()
			Case FocusedPanel.f
				' The spreadsheet keeps no undo list of its own to redo.
			Case Else
				DataModels.ModelManager.Redo()
				Me.ShowModelChanges()
		End Select
		Me.UpdateUndoRedoMenu()
	End Sub

	''' <summary>Shows the tree and the tasks again after the data models changed many records at once.</summary>
	Private Sub ShowModelChanges()
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return
		Me.ReloadTree()
		Me.SelectedTreeGuid = Me.uxTreeView.SelectedTreeGuid
		Me.RefreshContent()
		Me.RefreshTaskView(True, Nothing, Nothing)
	End Sub

#End Region

#Region " Cut, copy, paste "

	''' <summary>True when the clicked item belongs to the tree (its toolbar or its menus) or the tree has the focus.</summary>
	Private Function IsTreeCommand(ByVal sender As Object) As Boolean
		If sender Is Me.btnCutTree OrElse sender Is Me.btnCopyTree OrElse sender Is Me.btnPasteTree Then Return True
		If sender Is Me.uxTreeView.treeItemMenuCut OrElse sender Is Me.uxTreeView.treeItemMenuCopy Then Return True
		If sender Is Me.uxTreeView.treeItemMenuPaste OrElse sender Is Me.uxTreeView.treeMenuPaste Then Return True
		Return Me.uxTreeView.ContainsFocus
	End Function

	''' <summary>True when the clicked item belongs to the notes toolbar or the notes have the focus.</summary>
	Private Function IsNotesCommand(ByVal sender As Object) As Boolean
		If sender Is Me.btnNotesCut OrElse sender Is Me.btnNotesCopy Then Return True
		Return Me.LastFocused = FocusedPanel.b AndAlso Me.rtbNotes.ContainsFocus
	End Function

	''' <summary>Cuts the selected notes text, tree item or tasks.</summary>
	Private Sub menuActionCut(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.CutOrCopy(sender, True)
	End Sub

	''' <summary>Copies the selected notes text, tree item or tasks.</summary>
	Private Sub menuActionCopy(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.CutOrCopy(sender, False)
	End Sub

	''' <summary>
	''' Puts the notes text on the clipboard, or remembers the selected tree item or tasks for Paste
	''' (their names go to the clipboard as text too). Cut tasks and tree items stay where they are
	''' until they are pasted.
	''' </summary>
	Private Sub CutOrCopy(ByVal sender As Object, ByVal cut As Boolean)
		If Me.IsNotesCommand(sender) Then
			If cut Then Me.rtbNotes.Cut() Else Me.rtbNotes.Copy()
			Return
		End If
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return

		Dim names As New List(Of String)()
		If Me.IsTreeCommand(sender) Then
			Dim item As TreeItem = Me.SelectedTreeItem()
			If item Is Nothing Then Return
			Me._clipboardTreeId = item.Guid
			Me._clipboardTaskIds.Clear()
			names.Add(item.DisplayName)
		Else
			Dim tasks As List(Of TaskItem2) = Me.uiTaskPane.GetSelectedTasks()
			If tasks.Count = 0 Then Return
			Me._clipboardTaskIds = tasks.Select(Function(task As TaskItem2) task.Guid).ToList()
			Me._clipboardTreeId = Nothing
			names.AddRange(tasks.Select(Function(task As TaskItem2) task.Name))
		End If
		Me._clipboardIsCut = cut
		Try
			Clipboard.SetText(String.Join(Environment.NewLine, names))
		Catch ex As Runtime.InteropServices.ExternalException
			Logger.Warn("The clipboard is in use", ex)
		End Try
	End Sub

	''' <summary>
	''' Pastes: the clipboard's text into the notes, the tree item into the tree beside the
	''' selected item, or the tasks at the top of the selected to-do list.
	''' </summary>
	Private Sub menuActionPaste(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Me.LastFocused = FocusedPanel.b AndAlso Me.rtbNotes.ContainsFocus Then
			Me.rtbNotes.Paste()
		ElseIf Me.IsTreeCommand(sender) AndAlso Me._clipboardTreeId.HasValue Then
			Me.PasteTreeItem(eTreePlacement.NormalPlacement)
		ElseIf Me._clipboardTaskIds.Count > 0 Then
			Me.PasteTasks(False)
		ElseIf Me._clipboardTreeId.HasValue Then
			Me.PasteTreeItem(eTreePlacement.NormalPlacement)
		End If
	End Sub

	''' <summary>Pastes the tasks at the top level of the selected to-do list.</summary>
	Private Sub menuActionPasteTaskAsRootItem(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.PasteTasks(False)
	End Sub

	''' <summary>Pastes the tasks as subtasks of the selected task.</summary>
	Private Sub menuActionPasteTaskAsSubItem(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.PasteTasks(True)
	End Sub

	''' <summary>Pastes the tree item at the top level of the tree.</summary>
	Private Sub menuActionPasteTreeAsRootItem(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.PasteTreeItem(eTreePlacement.RootPlacement)
	End Sub

	''' <summary>Pastes the tree item under the selected item.</summary>
	Private Sub menuActionPasteTreeAsSubItem(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.PasteTreeItem(eTreePlacement.SubPlacement)
	End Sub

	''' <summary>
	''' Pastes the tasks on the clipboard into the selected to-do list, at its top level or under the
	''' selected task: cut tasks move there (with their subtasks), copied ones are copied with their
	''' subtasks. One step of the undo list.
	''' </summary>
	Private Sub PasteTasks(ByVal asSubtasks As Boolean)
		If Not DataAccess.DbManager.IsRepositoryOpen OrElse Me._clipboardTaskIds.Count = 0 Then Return
		Dim listGuid As Guid? = Me.TargetToDoList()
		If Not listGuid.HasValue Then Return
		Dim parentGuid As Guid? = Nothing
		If asSubtasks Then
			Dim selected As List(Of TaskItem2) = Me.uiTaskPane.GetSelectedTasks()
			If selected.Count <> 1 Then Return
			parentGuid = selected(0).Guid
			listGuid = selected(0).TreeGuid
		End If

		Dim sources As List(Of TaskItem2) = DataModels.ModelTasks.FindByIds(Me._clipboardTaskIds).Where(Function(task As TaskItem2) task IsNot Nothing AndAlso Not task.IsTrashed).ToList()
		' A task pasted under itself or under one of its own subtasks would lose its place in the tree.
		If parentGuid.HasValue AndAlso Me.TaskWithSubtasks(sources).Any(Function(task As TaskItem2) task.Guid = parentGuid.Value) Then Return
		If sources.Count = 0 Then Return

		Dim target As Guid = listGuid.Value
		Dim isCut As Boolean = Me._clipboardIsCut
		Dim operation As New ModelOperation(Sub()
												If isCut Then
													Me.MoveTasks(sources, target, parentGuid)
												Else
													Me.CopyTasks(sources, target, parentGuid)
												End If
											End Sub)
		operation.a(Function() If(isCut, "Move tasks", "Paste tasks"))
		DataModels.ModelManager.Run(operation)
		If isCut Then Me._clipboardTaskIds.Clear()
		Me.RefreshContent()
		Me.UpdateUndoRedoMenu()
	End Sub

	''' <summary>The tasks with all their subtasks (each once).</summary>
	Private Function TaskWithSubtasks(ByVal roots As IEnumerable(Of TaskItem2)) As List(Of TaskItem2)
		Dim all As List(Of TaskItem2) = DataModels.ModelTasks.Find().Where(Function(task As TaskItem2) Not task.IsTrashed).ToList()
		Dim children As ILookup(Of Guid?, TaskItem2) = all.ToLookup(Function(task As TaskItem2) task.ParentGuid)
		Dim result As New Dictionary(Of Guid, TaskItem2)()
		Dim add As Action(Of TaskItem2) = Nothing
		add = Sub(task As TaskItem2)
				  If result.ContainsKey(task.Guid) Then Return
				  result.Add(task.Guid, task)
				  For Each child As TaskItem2 In children(task.Guid).OrderBy(Function(other As TaskItem2) other.Position)
					  add(child)
				  Next
			  End Sub
		For Each root As TaskItem2 In roots
			add(root)
		Next
		Return result.Values.ToList()
	End Function

	''' <summary>Moves the tasks (and their subtasks, which follow them) to the list, under the parent, at the end.</summary>
	Private Sub MoveTasks(ByVal tasks As List(Of TaskItem2), ByVal listGuid As Guid, ByVal parentGuid As Guid?)
		Dim ids As New HashSet(Of Guid)(tasks.Select(Function(task As TaskItem2) task.Guid))
		Dim changed As New List(Of TaskItem2)()
		For Each task As TaskItem2 In Me.TaskWithSubtasks(tasks)
			Dim isRoot As Boolean = ids.Contains(task.Guid) AndAlso Not (task.ParentGuid.HasValue AndAlso ids.Contains(task.ParentGuid.Value))
			If isRoot Then
				task.ParentGuid = parentGuid
				task.Position = Integer.MaxValue
			End If
			If task.TreeGuid <> listGuid Then task.TreeGuid = listGuid
			changed.Add(task)
		Next
		DataModels.ModelTasks.ApplyToItems(changed, TaskStateFlags.None)
	End Sub

	''' <summary>Copies the tasks with their subtasks to the list, under the parent, at the end; the copies keep their own hierarchy.</summary>
	Private Sub CopyTasks(ByVal tasks As List(Of TaskItem2), ByVal listGuid As Guid, ByVal parentGuid As Guid?)
		Dim originals As List(Of TaskItem2) = Me.TaskWithSubtasks(tasks)
		Dim newIds As New Dictionary(Of Guid, Guid)()
		Dim copies As New List(Of TaskItem2)()
		For Each source As TaskItem2 In originals
			Dim copy As TaskItem2 = DataModels.ModelTasks.DbTable.CreateItem()
			CopyRecordValues(source, copy)
			newIds.Add(source.Guid, copy.Guid)
			copies.Add(copy)
		Next
		For index As Integer = 0 To originals.Count - 1
			Dim source As TaskItem2 = originals(index)
			Dim copy As TaskItem2 = copies(index)
			copy.TreeGuid = listGuid
			Dim newParent As Guid
			If source.ParentGuid.HasValue AndAlso newIds.TryGetValue(source.ParentGuid.Value, newParent) Then
				copy.ParentGuid = newParent
			Else
				copy.ParentGuid = parentGuid
			End If
			copy.Position = Integer.MaxValue
		Next
		DataModels.ModelTasks.ApplyToItems(copies, TaskStateFlags.None)
	End Sub

	''' <summary>
	''' Gives the new record the stored values of the source, except its key, its place (parent,
	''' position, next sibling) and its trash mark.
	''' </summary>
	Private Shared Sub CopyRecordValues(ByVal source As EntityBase, ByVal target As EntityBase)
		Dim skipped As New HashSet(Of IColumn) From {
			ColumnCatalog.StandardColumns.Guid, ColumnCatalog.StandardColumns.TreeGuid, ColumnCatalog.StandardColumns.ParentGuid,
			ColumnCatalog.StandardColumns.Position, ColumnCatalog.StandardColumns.NextSiblingGuid, ColumnCatalog.StandardColumns.Trashed,
			TreeTable.TreeColumns.Guid, TreeTable.TreeColumns.ParentGuid, TreeTable.TreeColumns.Position,
			TreeTable.TreeColumns.NextSiblingGuid, TreeTable.TreeColumns.Trashed}
		For Each column As IColumn In source.Table.Columns
			If skipped.Contains(column) Then Continue For
			target.SetPropertyValue(column)
			target.SetField(column, source.GetField(column))
		Next
	End Sub

	''' <summary>
	''' Pastes the tree item on the clipboard: a cut item moves there (with what is under it), a
	''' copied one is copied with its sub-items and all their tasks. One step of the undo list.
	''' </summary>
	Private Sub PasteTreeItem(ByVal placement As eTreePlacement)
		If Not DataAccess.DbManager.IsRepositoryOpen OrElse Not Me._clipboardTreeId.HasValue Then Return
		Dim source As TreeItem = DataModels.ModelTree.FindById(Me._clipboardTreeId.Value)
		If source Is Nothing Then Return
		Dim selected As TreeItem = Me.SelectedTreeItem()
		Dim parentGuid As Guid? = Nothing
		Dim position As Integer = Integer.MaxValue
		If selected IsNot Nothing Then
			Select Case placement
				Case eTreePlacement.SubPlacement
					parentGuid = selected.Guid
				Case eTreePlacement.NormalPlacement
					parentGuid = selected.ParentGuid
					position = Me.TreeSiblings(selected.ParentGuid).FindIndex(Function(sibling As TreeItem) sibling.Guid = selected.Guid) + 1
			End Select
		End If

		Dim moved As List(Of TreeItem) = Me.TreeItemWithDescendants(source)
		' An item cut and pasted under itself would leave the tree.
		If Me._clipboardIsCut AndAlso parentGuid.HasValue AndAlso moved.Any(Function(item As TreeItem) item.Guid = parentGuid.Value) Then Return

		Dim isCut As Boolean = Me._clipboardIsCut
		Dim pasted As Guid = source.Guid
		Dim operation As New ModelOperation(Sub()
												If isCut Then
													source.ParentGuid = parentGuid
													source.Position = position
													DataModels.ModelTree.ApplyToItem(source, TaskStateFlags.None)
												Else
													pasted = Me.CopyTreeItems(moved, parentGuid, position)
												End If
											End Sub)
		operation.a(Function() If(isCut, "Move ", "Paste ") & source.DisplayName)
		DataModels.ModelManager.Run(operation)
		If isCut Then Me._clipboardTreeId = Nothing
		Me.ReloadTree(pasted)
		Me.OnTreeSelectionChanged()
		Me.UpdateUndoRedoMenu()
	End Sub

	''' <summary>Copies the tree items (the first one the root, the others under it) and their tasks; returns the root copy's id.</summary>
	Private Function CopyTreeItems(ByVal items As List(Of TreeItem), ByVal parentGuid As Guid?, ByVal position As Integer) As Guid
		Dim newIds As New Dictionary(Of Guid, Guid)()
		Dim copies As New List(Of TreeItem)()
		For Each source As TreeItem In items
			Dim copy As TreeItem = DataAccess.DbManager.Handle.Tree.CreateItem()
			CopyRecordValues(source, copy)
			newIds.Add(source.Guid, copy.Guid)
			copies.Add(copy)
		Next
		For index As Integer = 0 To items.Count - 1
			If index = 0 Then
				copies(index).ParentGuid = parentGuid
				copies(index).Position = position
			Else
				copies(index).ParentGuid = newIds(items(index).ParentGuid.Value)
				copies(index).Position = items(index).Position
			End If
		Next
		DataModels.ModelTree.ApplyToItems(copies, TaskStateFlags.None)
		For index As Integer = 0 To items.Count - 1
			Dim listGuid As Guid = items(index).Guid
			Dim roots As List(Of TaskItem2) = DataModels.ModelTasks.Find().Where(Function(task As TaskItem2) Not task.IsTrashed AndAlso task.TreeGuid = listGuid AndAlso Not task.ParentGuid.HasValue).OrderBy(Function(task As TaskItem2) task.Position).ToList()
			If roots.Count > 0 Then Me.CopyTasks(roots, copies(index).Guid, Nothing)
		Next
		Return copies(0).Guid
	End Function

#End Region

#Region " Selection "

	''' <summary>The rows of the task list.</summary>
	Private Function TaskRows() As List(Of TaskListItem)
		Return Me.uiTaskPane.Grid.Items.OfType(Of TaskListItem)().ToList()
	End Function

	''' <summary>Selects the rows the test picks and no others, and lets the menus follow.</summary>
	Private Sub SelectTaskRows(ByVal test As Func(Of TaskListItem, Boolean))
		Me.uiTaskPane.Grid.BeginUpdate()
		Try
			For Each row As TaskListItem In Me.TaskRows()
				row.Selected = test(row)
			Next
		Finally
			Me.uiTaskPane.Grid.EndUpdate()
		End Try
		Me.UpdateTaskMenuState(True, Nothing, Nothing)
	End Sub

	''' <summary>Selects every task shown.</summary>
	Private Sub menuActionSelectAllTasks(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SelectTaskRows(Function(row As TaskListItem) True)
	End Sub

	''' <summary>Selects the tasks not selected and unselects the others.</summary>
	Private Sub menuActionInvertSelection(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim selected As New HashSet(Of TaskListItem)(Me.TaskRows().Where(Function(row As TaskListItem) row.Selected))
		Me.SelectTaskRows(Function(row As TaskListItem) Not selected.Contains(row))
	End Sub

	''' <summary>Selects the done tasks only.</summary>
	Private Sub menuActionSelectAllDoneTasks(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SelectTaskRows(Function(row As TaskListItem) row.Task.Done)
	End Sub

	''' <summary>Selects the tasks not done only.</summary>
	Private Sub menuActionSelectAllUndoneTasks(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SelectTaskRows(Function(row As TaskListItem) Not row.Task.Done)
	End Sub

	''' <summary>Unselects every task.</summary>
	Private Sub menuActionClearSelection(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SelectTaskRows(Function(row As TaskListItem) False)
	End Sub

#End Region

#Region " Find, clean "

	''' <summary>
	''' Finds the tasks whose name holds a text the user types: the list of the first one found is
	''' selected and the tasks found there are selected in the task list.
	''' </summary>
	Private Sub menuActionFindTasks(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return
		Dim text As String = Microsoft.VisualBasic.Interaction.InputBox("Find the tasks whose name holds:", "Find tasks", Me._findText)
		If String.IsNullOrWhiteSpace(text) Then Return
		Me._findText = text.Trim()
		Me._findLastTaskId = Nothing
		Me.FindNextTask()
	End Sub

	''' <summary>Finds the next task with the text searched for last (asks for a text the first time).</summary>
	Private Sub menuActionFind(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If String.IsNullOrEmpty(Me._findText) Then
			Me.menuActionFindTasks(sender, e)
		Else
			Me.FindNextTask()
		End If
	End Sub

	''' <summary>
	''' Goes to the next task (after the one found last, in list and tree order) whose name holds
	''' the text: its list is selected, with the matching tasks of that list selected.
	''' </summary>
	Private Sub FindNextTask()
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return
		Dim lists As IList(Of Guid) = DataModels.ModelTree.ToDoListIds()
		Dim found As New List(Of TaskItem2)()
		For Each listGuid As Guid In lists
			found.AddRange(DataModels.ModelTasks.TasksInTreeOrder(listGuid, Nothing, Nothing, Nothing, True, True).Where(Function(task As TaskItem2) task.Name IsNot Nothing AndAlso task.Name.IndexOf(Me._findText, StringComparison.CurrentCultureIgnoreCase) >= 0))
		Next
		If found.Count = 0 Then
			MessageService.a(Me).a("No task's name holds """ & Me._findText & """.", Nothing)
			Return
		End If
		Dim index As Integer = 0
		If Me._findLastTaskId.HasValue Then index = (found.FindIndex(Function(task As TaskItem2) task.Guid = Me._findLastTaskId.Value) + 1) Mod found.Count
		Dim target As TaskItem2 = found(index)
		Me._findLastTaskId = target.Guid

		If Not Nullable.Equals(Me.uxTreeView.SelectedTreeGuid, CType(target.TreeGuid, Guid?)) Then
			Me.ReloadTree(target.TreeGuid)
			Me.OnTreeSelectionChanged()
		End If
		Dim sameList As New HashSet(Of Guid)(found.Where(Function(task As TaskItem2) task.TreeGuid = target.TreeGuid).Select(Function(task As TaskItem2) task.Guid))
		Me.SelectTaskRows(Function(row As TaskListItem) sameList.Contains(row.Task.Guid))
		Me.uiTaskPane.SelectTask(target.Guid)
		For Each row As TaskListItem In Me.TaskRows()
			If sameList.Contains(row.Task.Guid) Then row.Selected = True
		Next
	End Sub

	''' <summary>
	''' Cleans the done tasks out of the lists, after the user agrees: they are archived (kept in the
	''' database, no longer shown). Offered when the edition has the clean-up.
	''' </summary>
	Private Sub menuActionCleanDoneTasks(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return
		If Not New CleanTasksChecker().IsVisible() Then
			AppServices.FeatureManager.bd(Me, Tellenia.Stdlw.eFeature.CleanTasks)
			Return
		End If
		If MessageBoxHelper.Show(Me, "Archive every done task of every list?", Tellenia.Stdlw.eMyMsgboxTypes.YesNo, Tellenia.Stdlw.eMyMsgboxIcons.QuestionIcon, Tellenia.eConfirmations.None, Nothing, False) <> Tellenia.Stdlw.eMyMsgboxResults.Yes Then Return
		Using wait As New ArchiveWaitForm()
			wait.c(ArchiveWaitForm.eWaitTypes.ArchivingDoneTasks, Me)
			Dim operation As New ModelOperation(Sub() DataModels.ModelTasks.ArchiveDoneTasks(0))
			operation.a(Function() "Clean done tasks")
			DataModels.ModelManager.Run(operation)
		End Using
		Me.RefreshContent()
		Me.UpdateTaskMenuState(True, Nothing, Nothing)
		Me.UpdateUndoRedoMenu()
	End Sub

#End Region

End Class
