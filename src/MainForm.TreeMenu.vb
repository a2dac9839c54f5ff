Imports DevExpress.XtraBars

''' <summary>
''' The handlers of the list tree's actions (InitializeMenuActions): adding to-do lists, memos and
''' spreadsheets beside, under or above the selected item, renaming, deleting and moving items,
''' expanding and collapsing, the icon size and sorting by name; and the tree itself, filled from
''' the tree model (DataModels.ModelTree), whose selection is the window's selected item.
''' </summary>
Partial Friend Class MainForm
	Inherits FormBase

	''' <summary>True while the tree is being filled, so the selection it sets is not taken as the user's.</summary>
	Private _isTreeLoading As Boolean

	''' <summary>The images of the tree's items, at the icon size of the options.</summary>
	Private _treeImages As ImageList

#Region " Adding "

	''' <summary>Adds a to-do list beside the selected item (at the top level when none is selected).</summary>
	Private Sub OnAddToDoListNoMenu(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddTreeItem(TreeItem.eType.ToDoList, eTreePlacement.NormalPlacement)
	End Sub

	''' <summary>Adds a to-do list at the top level.</summary>
	Private Sub OnAddRootToDoList(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddTreeItem(TreeItem.eType.ToDoList, eTreePlacement.RootPlacement)
	End Sub

	''' <summary>Adds a to-do list under the selected item.</summary>
	Private Sub OnAddSubToDoList(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddTreeItem(TreeItem.eType.ToDoList, eTreePlacement.SubPlacement)
	End Sub

	''' <summary>Adds a memo beside the selected item.</summary>
	Private Sub OnAddMemo(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddTreeItem(TreeItem.eType.Memo, eTreePlacement.NormalPlacement)
	End Sub

	''' <summary>Adds a memo under the selected item.</summary>
	Private Sub OnAddSubMemo(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddTreeItem(TreeItem.eType.Memo, eTreePlacement.SubPlacement)
	End Sub

	''' <summary>Adds a memo at the top level.</summary>
	Private Sub OnAddRootMemo(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddTreeItem(TreeItem.eType.Memo, eTreePlacement.RootPlacement)
	End Sub

	''' <summary>Adds a spreadsheet beside the selected item.</summary>
	Private Sub OnAddSpreadsheet(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddTreeItem(TreeItem.eType.Spreadsheet, eTreePlacement.NormalPlacement)
	End Sub

	''' <summary>Adds a spreadsheet under the selected item.</summary>
	Private Sub OnAddSubSpreadsheet(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddTreeItem(TreeItem.eType.Spreadsheet, eTreePlacement.SubPlacement)
	End Sub

	''' <summary>Adds a spreadsheet at the top level.</summary>
	Private Sub OnAddRootSpreadsheet(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.AddTreeItem(TreeItem.eType.Spreadsheet, eTreePlacement.RootPlacement)
	End Sub

	''' <summary>
	''' Adds a tree item of the type: right after the selected item (NormalPlacement), as the last
	''' child of the selected item (SubPlacement) or at the end of the top level (RootPlacement,
	''' and whenever no item is selected). The new item is selected and its name opened for editing.
	''' </summary>
	Private Sub AddTreeItem(ByVal type As TreeItem.eType, ByVal placement As eTreePlacement)
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return
		Dim selected As TreeItem = Me.SelectedTreeItem()
		Dim item As TreeItem = DataAccess.DbManager.Handle.Tree.CreateItem()
		item.Type = type
		Select Case type
			Case TreeItem.eType.Memo : item.Name = "New memo"
			Case TreeItem.eType.Spreadsheet : item.Name = "New spreadsheet"
			Case Else : item.Name = "New to-do list"
		End Select
		If selected IsNot Nothing Then
			Select Case placement
				Case eTreePlacement.NormalPlacement
					item.ParentGuid = selected.ParentGuid
					item.Position = Me.TreeSiblings(selected.ParentGuid).FindIndex(Function(sibling As TreeItem) sibling.Guid = selected.Guid) + 1
				Case eTreePlacement.SubPlacement
					item.ParentGuid = selected.Guid
			End Select
		End If

		Dim operation As New ModelOperation(Sub()
												DataModels.ModelTree.ApplyToItem(item, TaskStateFlags.None)
												If DataModels.ModelTree.IsTreeAutoSort() Then DataModels.ModelTree.SetTreeAutoSort(True, item.ParentGuid)
											End Sub)
		operation.a(Function() "Add " & item.Name)
		DataModels.ModelManager.Run(operation)

		Me.ReloadTree(item.Guid)
		Me.OnTreeSelectionChanged()
		' The name is opened for editing once the tree has settled.
		Me.tmrEditToDoList.Stop()
		Me.tmrEditToDoList.Start()
	End Sub

	''' <summary>Opens the selected item's name for editing, a moment after an item was added.</summary>
	Private Sub OnEditToDoListTimerTick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrEditToDoList.Tick
		Me.tmrEditToDoList.Stop()
		Dim node As TreeNode = Me.uxTreeView.tvTree.SelectedNode
		If node IsNot Nothing Then node.BeginEdit()
	End Sub

#End Region

#Region " Editing, deleting "

	''' <summary>Opens the selected item's name for editing in the tree.</summary>
	Private Sub OnEditToDoList(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim node As TreeNode = Me.uxTreeView.tvTree.SelectedNode
		If node Is Nothing Then Return
		Me.uxTreeView.tvTree.LabelEdit = True
		node.BeginEdit()
	End Sub

	''' <summary>Stores the name typed in the tree; an empty name or Esc keeps the old one.</summary>
	Private Sub OnTreeNodeRenamed(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs)
		If e.Label Is Nothing Then Return
		Dim name As String = e.Label.Trim()
		If name.Length = 0 OrElse Not TypeOf e.Node.Tag Is Guid Then
			e.CancelEdit = True
			Return
		End If
		Dim item As TreeItem = DataModels.ModelTree.FindById(DirectCast(e.Node.Tag, Guid))
		If item Is Nothing OrElse item.Name = name Then Return
		item.Name = name
		Dim operation As New ModelOperation(Sub()
												DataModels.ModelTree.ApplyToItem(item, TaskStateFlags.None)
												If DataModels.ModelTree.IsTreeAutoSort() Then DataModels.ModelTree.SetTreeAutoSort(True, item.ParentGuid)
											End Sub)
		operation.a(Function() "Rename " & name)
		DataModels.ModelManager.Run(operation)
		If DataModels.ModelTree.IsTreeAutoSort() Then
			' The tree is rebuilt once the edit has ended, in the new order.
			e.CancelEdit = True
			Me.BeginInvoke(New Action(Sub() Me.ReloadTree(item.Guid)))
		End If
	End Sub

	''' <summary>Moves the selected item, its sub-items and their tasks to the trash.</summary>
	Private Sub OnDeleteToDoList(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.DeleteSelectedTreeItem(False)
	End Sub

	''' <summary>Deletes the selected item, its sub-items and their tasks for good.</summary>
	Private Sub OnDeleteToDoListPermanently(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.DeleteSelectedTreeItem(True)
	End Sub

	''' <summary>
	''' After the user agrees, deletes the selected item with its sub-items and the tasks of all of
	''' them, to the trash or for good, as one step of the undo list; the next item is selected.
	''' </summary>
	Private Sub DeleteSelectedTreeItem(ByVal permanently As Boolean)
		Dim selected As TreeItem = Me.SelectedTreeItem()
		If selected Is Nothing Then Return
		Dim question As String = If(permanently, "Delete """ & selected.DisplayName & """ and everything in it for good?", "Move """ & selected.DisplayName & """ and everything in it to the trash?")
		If MessageBoxHelper.Show(Me, question, Tellenia.Stdlw.eMyMsgboxTypes.YesNo, Tellenia.Stdlw.eMyMsgboxIcons.QuestionIcon, Tellenia.eConfirmations.None, Nothing, False) <> Tellenia.Stdlw.eMyMsgboxResults.Yes Then Return

		Dim items As List(Of TreeItem) = Me.TreeItemWithDescendants(selected)
		Dim itemIds As New HashSet(Of Guid)(items.Select(Function(item As TreeItem) item.Guid))
		Dim tasks As List(Of TaskItem2) = DataModels.ModelTasks.Find().Where(Function(task As TaskItem2) itemIds.Contains(task.TreeGuid)).ToList()
		Dim siblings As List(Of TreeItem) = Me.TreeSiblings(selected.ParentGuid)
		Dim index As Integer = siblings.FindIndex(Function(sibling As TreeItem) sibling.Guid = selected.Guid)
		Dim nextSelected As Guid? = selected.ParentGuid
		If index + 1 < siblings.Count Then
			nextSelected = siblings(index + 1).Guid
		ElseIf index > 0 Then
			nextSelected = siblings(index - 1).Guid
		End If

		Dim operation As New ModelOperation(Sub()
												' The records keep their links to each other, so the trash can give them back whole.
												For Each task As TaskItem2 In tasks
													If permanently Then task.IsDeleted = True Else task.IsTrashed = True
												Next
												For Each item As TreeItem In items
													If permanently Then item.IsDeleted = True Else item.IsTrashed = True
												Next
												If tasks.Count > 0 Then DataModels.ModelTasks.ApplyToItems(tasks, TaskStateFlags.None)
												DataModels.ModelTree.ApplyToItems(items, TaskStateFlags.None)
											End Sub)
		operation.a(Function() "Delete " & selected.DisplayName)
		DataModels.ModelManager.Run(operation)

		Me.ReloadTree(nextSelected)
		Me.OnTreeSelectionChanged()
	End Sub

#End Region

#Region " Moving "

	''' <summary>Moves the selected item one place up among its siblings.</summary>
	Private Sub OnMoveToDoListUp(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.MoveSelectedTreeItem(-1)
	End Sub

	''' <summary>Moves the selected item one place down among its siblings.</summary>
	Private Sub OnMoveToDoListDown(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.MoveSelectedTreeItem(1)
	End Sub

	''' <summary>Moves the selected item out of its parent, right after it.</summary>
	Private Sub OnMoveToDoListLeft(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim selected As TreeItem = Me.SelectedTreeItem()
		If selected Is Nothing OrElse Not selected.ParentGuid.HasValue Then Return
		Dim parent As TreeItem = DataModels.ModelTree.FindById(selected.ParentGuid.Value)
		If parent Is Nothing Then Return
		selected.ParentGuid = parent.ParentGuid
		selected.Position = Me.TreeSiblings(parent.ParentGuid).FindIndex(Function(sibling As TreeItem) sibling.Guid = parent.Guid) + 1
		Me.StoreMovedTreeItem(selected)
	End Sub

	''' <summary>Makes the selected item the last sub-item of the item above it.</summary>
	Private Sub OnMoveToDoListRight(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim selected As TreeItem = Me.SelectedTreeItem()
		If selected Is Nothing Then Return
		Dim siblings As List(Of TreeItem) = Me.TreeSiblings(selected.ParentGuid)
		Dim index As Integer = siblings.FindIndex(Function(sibling As TreeItem) sibling.Guid = selected.Guid)
		If index <= 0 Then Return
		selected.ParentGuid = siblings(index - 1).Guid
		selected.Position = Integer.MaxValue
		Me.StoreMovedTreeItem(selected)
	End Sub

	''' <summary>Moves the selected item the given number of places among its siblings.</summary>
	Private Sub MoveSelectedTreeItem(ByVal places As Integer)
		Dim selected As TreeItem = Me.SelectedTreeItem()
		If selected Is Nothing Then Return
		Dim siblings As List(Of TreeItem) = Me.TreeSiblings(selected.ParentGuid)
		Dim target As Integer = siblings.FindIndex(Function(sibling As TreeItem) sibling.Guid = selected.Guid) + places
		If target < 0 OrElse target >= siblings.Count Then Return
		selected.Position = target
		Me.StoreMovedTreeItem(selected)
	End Sub

	''' <summary>Stores a moved item as one step of the undo list and shows it selected in its new place.</summary>
	Private Sub StoreMovedTreeItem(ByVal item As TreeItem)
		Dim operation As New ModelOperation(Sub() DataModels.ModelTree.ApplyToItem(item, TaskStateFlags.None))
		operation.a(Function() "Move " & item.DisplayName)
		DataModels.ModelManager.Run(operation)
		Me.ReloadTree(item.Guid)
	End Sub

#End Region

#Region " Expanding, icons, sorting, customizing "

	''' <summary>Collapses every item of the tree.</summary>
	Private Sub OnCollapseAll(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.uxTreeView.tvTree.CollapseAll()
	End Sub

	''' <summary>Expands every item of the tree.</summary>
	Private Sub OnExpandAll(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.uxTreeView.tvTree.ExpandAll()
	End Sub

	''' <summary>Stores an item the user expanded or collapsed, so the tree shows it the same way at the next start.</summary>
	Private Sub OnTreeNodeExpandedChanged(ByVal sender As Object, ByVal e As TreeViewEventArgs)
		If Me._isTreeLoading OrElse Not TypeOf e.Node.Tag Is Guid Then Return
		Dim item As TreeItem = DataModels.ModelTree.FindById(DirectCast(e.Node.Tag, Guid))
		If item Is Nothing OrElse item.Expanded = e.Node.IsExpanded Then Return
		item.Expanded = e.Node.IsExpanded
		' Written without a change report: expanding is no step of the undo list.
		DataModels.ModelTree.BuildChangeSet({item}, TaskStateFlags.None)
	End Sub

	''' <summary>Opens the options, where the tree's font, colours and icons are set.</summary>
	Private Sub OnCustomizeTree(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.fileMenuOptionsDialogClick(sender, e)
	End Sub

	Private Sub OnIconSize16(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SetTreeIconSize(Tellenia.eOptions_Tree_IconSize.Small)
	End Sub

	Private Sub OnIconSize24(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SetTreeIconSize(Tellenia.eOptions_Tree_IconSize.Medium)
	End Sub

	Private Sub OnIconSize32(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SetTreeIconSize(Tellenia.eOptions_Tree_IconSize.Large)
	End Sub

	Private Sub OnIconSize48(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SetTreeIconSize(Tellenia.eOptions_Tree_IconSize.XLarge)
	End Sub

	''' <summary>Keeps the icon size of the tree in the options and shows the tree with it.</summary>
	Private Sub SetTreeIconSize(ByVal size As Tellenia.eOptions_Tree_IconSize)
		AppContext.Settings.Options.Tree.IconSize = size
		Me.ReloadTree()
	End Sub

	''' <summary>The checked icon-size entries follow the size in the options.</summary>
	Private Sub UpdateIconSizeMenu()
		If Me.ActionsToDoListMenu Is Nothing Then Return
		Dim size As Tellenia.eOptions_Tree_IconSize = AppContext.Settings.Options.Tree.IconSize
		Me.ActionsToDoListMenu(eToDoListMenuAction.IconSize16).Checked = (size = Tellenia.eOptions_Tree_IconSize.Small)
		Me.ActionsToDoListMenu(eToDoListMenuAction.IconSize24).Checked = (size = Tellenia.eOptions_Tree_IconSize.Medium)
		Me.ActionsToDoListMenu(eToDoListMenuAction.IconSize32).Checked = (size = Tellenia.eOptions_Tree_IconSize.Large)
		Me.ActionsToDoListMenu(eToDoListMenuAction.IconSize48).Checked = (size = Tellenia.eOptions_Tree_IconSize.XLarge)
	End Sub

	''' <summary>
	''' Sorts the tree by name once (the tree model's sort): from the list's menu the siblings of
	''' the selected item, otherwise every level. Whether the tree keeps itself sorted is left as it was.
	''' </summary>
	Private Sub OnPerformAZSort(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return
		Dim parent As Guid? = Nothing
		Dim selected As TreeItem = Me.SelectedTreeItem()
		If sender Is Me.uxTreeView.treeItemMenuAzSort AndAlso selected IsNot Nothing Then parent = selected.ParentGuid
		Dim keepSorted As Boolean = DataModels.ModelTree.IsTreeAutoSort()
		Dim operation As New ModelOperation(Sub()
												DataModels.ModelTree.SetTreeAutoSort(True, parent)
												If Not keepSorted Then DataModels.ModelSettings.SetTreeAutoSort(False)
											End Sub)
		operation.a(Function() "Sort A-Z")
		DataModels.ModelManager.Run(operation)
		Me.ReloadTree()
	End Sub

#End Region

#Region " The tree "

	''' <summary>The selected tree item; Nothing when none is selected or no database is open.</summary>
	Private Function SelectedTreeItem() As TreeItem
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return Nothing
		Dim id As Guid? = Me.uxTreeView.SelectedTreeGuid
		If Not id.HasValue Then Return Nothing
		Return DataModels.ModelTree.FindById(id.Value)
	End Function

	''' <summary>The items under the parent (the top level for Nothing), in their order.</summary>
	Private Function TreeSiblings(ByVal parentGuid As Guid?) As List(Of TreeItem)
		Return DataModels.ModelTree.a().Where(Function(item As TreeItem) Nullable.Equals(item.ParentGuid, parentGuid)).OrderBy(Function(item As TreeItem) item.Position).ToList()
	End Function

	''' <summary>The item followed by all the items under it.</summary>
	Private Function TreeItemWithDescendants(ByVal root As TreeItem) As List(Of TreeItem)
		Dim children As ILookup(Of Guid?, TreeItem) = DataModels.ModelTree.a().ToLookup(Function(item As TreeItem) item.ParentGuid)
		Dim result As New List(Of TreeItem)()
		Dim add As Action(Of TreeItem) = Nothing
		add = Sub(item As TreeItem)
				  result.Add(item)
				  For Each child As TreeItem In children(item.Guid)
					  add(child)
				  Next
			  End Sub
		add(root)
		Return result
	End Function

	''' <summary>Fills the tree again, keeping the selected item (and the expanded ones).</summary>
	Friend Sub ReloadTree()
		Me.ReloadTree(Me.uxTreeView.SelectedTreeGuid)
	End Sub

	''' <summary>
	''' Fills the tree from the tree model: each item a node (its tag the item's id) under its
	''' parent, in order, with the item's icon at the size of the options. Items shown before keep
	''' their expanded state, new ones take the stored one. The item given is selected, or else
	''' the first to-do list.
	''' </summary>
	Friend Sub ReloadTree(ByVal selectId As Guid?)
		Dim tree As TreeView = Me.uxTreeView.tvTree
		RemoveHandler tree.AfterSelect, AddressOf Me.OnTreeNodeSelected
		RemoveHandler tree.AfterLabelEdit, AddressOf Me.OnTreeNodeRenamed
		RemoveHandler tree.AfterExpand, AddressOf Me.OnTreeNodeExpandedChanged
		RemoveHandler tree.AfterCollapse, AddressOf Me.OnTreeNodeExpandedChanged
		AddHandler tree.AfterSelect, AddressOf Me.OnTreeNodeSelected
		AddHandler tree.AfterLabelEdit, AddressOf Me.OnTreeNodeRenamed
		AddHandler tree.AfterExpand, AddressOf Me.OnTreeNodeExpandedChanged
		AddHandler tree.AfterCollapse, AddressOf Me.OnTreeNodeExpandedChanged
		tree.LabelEdit = True
		Me.UpdateIconSizeMenu()

		If Not DataAccess.DbManager.IsRepositoryOpen Then
			Me.ResetTreeView()
			Return
		End If

		Dim shown As New Dictionary(Of Guid, Boolean)()
		Dim collect As Action(Of TreeNodeCollection) = Nothing
		collect = Sub(nodes As TreeNodeCollection)
					  For Each node As TreeNode In nodes
						  If TypeOf node.Tag Is Guid Then shown(DirectCast(node.Tag, Guid)) = node.IsExpanded
						  collect(node.Nodes)
					  Next
				  End Sub
		collect(tree.Nodes)

		Dim items As List(Of TreeItem) = DataModels.ModelTree.a().ToList()
		Dim iconSize As Integer = 16
		Select Case AppContext.Settings.Options.Tree.IconSize
			Case Tellenia.eOptions_Tree_IconSize.Medium : iconSize = 24
			Case Tellenia.eOptions_Tree_IconSize.Large : iconSize = 32
			Case Tellenia.eOptions_Tree_IconSize.XLarge : iconSize = 48
		End Select
		Dim images As New ImageList() With {.ColorDepth = ColorDepth.Depth32Bit, .ImageSize = New Size(iconSize, iconSize)}
		For Each iconId As Integer In items.Select(Function(item As TreeItem) item.IconId).Distinct()
			images.Images.Add(iconId.ToString(Globalization.CultureInfo.InvariantCulture), DataModels.ModelTree.GetIcon(iconId))
		Next

		Dim children As ILookup(Of Guid?, TreeItem) = items.ToLookup(Function(item As TreeItem) item.ParentGuid)
		Dim byId As New Dictionary(Of Guid, TreeNode)()
		Dim build As Func(Of Guid?, TreeNode()) = Nothing
		build = Function(parent As Guid?)
					Dim level As New List(Of TreeNode)()
					For Each item As TreeItem In children(parent).OrderBy(Function(child As TreeItem) child.Position)
						Dim key As String = item.IconId.ToString(Globalization.CultureInfo.InvariantCulture)
						Dim node As New TreeNode(item.DisplayName) With {.Tag = item.Guid, .ImageKey = key, .SelectedImageKey = key}
						node.Nodes.AddRange(build(item.Guid))
						byId(item.Guid) = node
						level.Add(node)
					Next
					Return level.ToArray()
				End Function
		Dim roots As TreeNode() = build(Nothing)

		Me._isTreeLoading = True
		Try
			' A name still being edited is taken as typed before its node is replaced.
			If tree.SelectedNode IsNot Nothing AndAlso tree.SelectedNode.IsEditing Then tree.SelectedNode.EndEdit(False)
			' The list shown before is left to the garbage collector: disposing it here made Mono's
			' drawing crash now and then (a native fault in the next tree reload).
			tree.ImageList = images
			Me._treeImages = images
			Me.uxTreeView.l(roots)
			For Each item As TreeItem In items
				Dim expanded As Boolean
				If Not shown.TryGetValue(item.Guid, expanded) Then expanded = item.Expanded
				If expanded Then byId(item.Guid).Expand()
			Next
			Dim selectedNode As TreeNode = Nothing
			If selectId.HasValue Then byId.TryGetValue(selectId.Value, selectedNode)
			If selectedNode Is Nothing Then
				Dim firstList As Guid? = DataModels.ModelTree.GetDefaultToDoList(False)
				If firstList.HasValue Then byId.TryGetValue(firstList.Value, selectedNode)
			End If
			If selectedNode Is Nothing AndAlso roots.Length > 0 Then selectedNode = roots(0)
			tree.SelectedNode = selectedNode
			If selectedNode IsNot Nothing Then selectedNode.EnsureVisible()
		Finally
			Me._isTreeLoading = False
		End Try
	End Sub

	''' <summary>A tree item the user selects becomes the window's selected item.</summary>
	Private Sub OnTreeNodeSelected(ByVal sender As Object, ByVal e As TreeViewEventArgs)
		If Me._isTreeLoading Then Return
		Me.OnTreeSelectionChanged()
	End Sub

	''' <summary>Shows the selected tree item's content and lets the menus follow it.</summary>
	Private Sub OnTreeSelectionChanged()
		Me.SelectedTreeGuid = Me.uxTreeView.SelectedTreeGuid
		Me.RefreshTaskView(True, Nothing, Nothing)
		Me.UpdateViewModeMenu()
		Me.UpdateFilterMenu()
	End Sub

#End Region

End Class
