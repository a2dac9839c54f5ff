''' <summary>
''' The tree of to-do lists, memos and spreadsheets in the main window, with the context menu of a
''' list (right-click on a list) and of the tree (right-click beside the lists). The window binds
''' the menus' buttons to its actions; <see cref="SelectedTreeGuid"/> is the id of the selected
''' list and <see cref="l"/> fills the tree.
''' </summary>
Friend Class TreeViewControl
	Inherits UserControl

	''' <summary>
	''' Owns both popup menus and every button made by AddButton, so disposing it in Dispose
	''' disposes them all together.
	''' </summary>
	Private ReadOnly _components As New System.ComponentModel.Container()

	''' <summary>The tree.</summary>
	Friend WithEvents tvTree As TreeView

	''' <summary>The context menu of a list.</summary>
	Friend ReadOnly treeItemMenu As PopupMenu

	''' <summary>The context menu of the tree.</summary>
	Friend ReadOnly treeMenu As PopupMenu

	Friend ReadOnly treeItemMenuAddList As BarButton
	Friend ReadOnly treeItemMenuAddSublist As BarButton
	Friend ReadOnly treeItemMenuAddMemo As BarButton
	Friend ReadOnly treeItemMenuAddSubMemo As BarButton
	Friend ReadOnly treeItemMenuAddSpreadsheet As BarButton
	Friend ReadOnly treeItemMenuAddSubSpreadsheet As BarButton
	Friend ReadOnly treeItemMenuEdit As BarButton
	Friend ReadOnly treeItemMenuDelete As BarButton
	Friend ReadOnly treeItemMenuCut As BarButton
	Friend ReadOnly treeItemMenuCopy As BarButton
	Friend ReadOnly treeItemMenuPaste As BarButton
	Friend ReadOnly treeItemMenuMoveUp As BarButton
	Friend ReadOnly treeItemMenuMoveDown As BarButton
	Friend ReadOnly treeItemMenuMoveLeft As BarButton
	Friend ReadOnly treeItemMenuMoveRight As BarButton
	Friend ReadOnly treeItemMenuAzSort As BarButton
	Friend ReadOnly treeItemMenuIconSmall As BarButton
	Friend ReadOnly treeItemMenuIconMedium As BarButton
	Friend ReadOnly treeItemMenuIconLarge As BarButton
	Friend ReadOnly treeItemMenuIconExtra As BarButton
	Friend ReadOnly treeItemMenuCustomize As BarButton
	Friend ReadOnly treeMenuAddTree As BarButton
	Friend ReadOnly treeMenuAddMemo As BarButton
	Friend ReadOnly treemenuAddSpreadsheet As BarButton
	Friend ReadOnly treeMenuPaste As BarButton
	Friend ReadOnly treeMenuExpand As BarButton
	Friend ReadOnly treeMenuCollapse As BarButton
	Friend ReadOnly treeMenuAzSort As BarButton
	Friend ReadOnly treeMenuExport As BarButton
	Friend ReadOnly treeMenuIconSmall As BarButton
	Friend ReadOnly treeMenuIconMedium As BarButton
	Friend ReadOnly treeMenuIconLarge As BarButton
	Friend ReadOnly treeMenuIconExtra As BarButton
	Friend ReadOnly treeMenuCustomize As BarButton

	''' <summary>
	''' Builds the tree and both menus in code; no handlers are attached here, so nothing happens on
	''' a click until the buttons are bound after construction.
	''' </summary>
	Public Sub New()
		MyBase.New()
		' HideSelection False keeps the selected node highlighted while the focus is in a menu or
		' elsewhere, and Dock Fill makes the tree cover the whole control.
		Me.tvTree = New TreeView() With {.Dock = DockStyle.Fill, .HideSelection = False, .Name = "tvTree"}
		Me.Controls.Add(Me.tvTree)
		Me.treeItemMenu = New PopupMenu(Me._components) With {.Name = "treeItemMenu"}
		Me.treeMenu = New PopupMenu(Me._components) With {.Name = "treeMenu"}

		' The order of these calls is the order of the menu items; the last argument starts a new
		' group, so True puts a separator above that item, as for Edit, Cut, Move Up, Sort A-Z,
		' Small Icons and Customize.
		Me.treeItemMenuAddList = Me.AddButton(Me.treeItemMenu, "treeItemMenuAddList", "Add List", False)
		Me.treeItemMenuAddSublist = Me.AddButton(Me.treeItemMenu, "treeItemMenuAddSublist", "Add Sub-list", False)
		Me.treeItemMenuAddMemo = Me.AddButton(Me.treeItemMenu, "treeItemMenuAddMemo", "Add Memo", False)
		Me.treeItemMenuAddSubMemo = Me.AddButton(Me.treeItemMenu, "treeItemMenuAddSubMemo", "Add Sub-memo", False)
		Me.treeItemMenuAddSpreadsheet = Me.AddButton(Me.treeItemMenu, "treeItemMenuAddSpreadsheet", "Add Spreadsheet", False)
		Me.treeItemMenuAddSubSpreadsheet = Me.AddButton(Me.treeItemMenu, "treeItemMenuAddSubSpreadsheet", "Add Sub-spreadsheet", False)
		Me.treeItemMenuEdit = Me.AddButton(Me.treeItemMenu, "treeItemMenuEdit", "Edit", True)
		Me.treeItemMenuDelete = Me.AddButton(Me.treeItemMenu, "treeItemMenuDelete", "Delete", False)
		Me.treeItemMenuCut = Me.AddButton(Me.treeItemMenu, "treeItemMenuCut", "Cut", True)
		Me.treeItemMenuCopy = Me.AddButton(Me.treeItemMenu, "treeItemMenuCopy", "Copy", False)
		Me.treeItemMenuPaste = Me.AddButton(Me.treeItemMenu, "treeItemMenuPaste", "Paste", False)
		Me.treeItemMenuMoveUp = Me.AddButton(Me.treeItemMenu, "treeItemMenuMoveUp", "Move Up", True)
		Me.treeItemMenuMoveDown = Me.AddButton(Me.treeItemMenu, "treeItemMenuMoveDown", "Move Down", False)
		Me.treeItemMenuMoveLeft = Me.AddButton(Me.treeItemMenu, "treeItemMenuMoveLeft", "Move Left", False)
		Me.treeItemMenuMoveRight = Me.AddButton(Me.treeItemMenu, "treeItemMenuMoveRight", "Move Right", False)
		Me.treeItemMenuAzSort = Me.AddButton(Me.treeItemMenu, "treeItemMenuAzSort", "Sort A-Z", True)
		Me.treeItemMenuIconSmall = Me.AddButton(Me.treeItemMenu, "treeItemMenuIconSmall", "Small Icons", True)
		Me.treeItemMenuIconMedium = Me.AddButton(Me.treeItemMenu, "treeItemMenuIconMedium", "Medium Icons", False)
		Me.treeItemMenuIconLarge = Me.AddButton(Me.treeItemMenu, "treeItemMenuIconLarge", "Large Icons", False)
		Me.treeItemMenuIconExtra = Me.AddButton(Me.treeItemMenu, "treeItemMenuIconExtra", "Extra Large Icons", False)
		Me.treeItemMenuCustomize = Me.AddButton(Me.treeItemMenu, "treeItemMenuCustomize", "Customize", True)
		' The tree menu repeats the add, paste, sort and icon-size commands for clicks on empty
		' space, where no node is clicked, and adds Expand All, Collapse All and Export.
		Me.treeMenuAddTree = Me.AddButton(Me.treeMenu, "treeMenuAddTree", "Add List", False)
		Me.treeMenuAddMemo = Me.AddButton(Me.treeMenu, "treeMenuAddMemo", "Add Memo", False)
		Me.treemenuAddSpreadsheet = Me.AddButton(Me.treeMenu, "treemenuAddSpreadsheet", "Add Spreadsheet", False)
		Me.treeMenuPaste = Me.AddButton(Me.treeMenu, "treeMenuPaste", "Paste", True)
		Me.treeMenuExpand = Me.AddButton(Me.treeMenu, "treeMenuExpand", "Expand All", True)
		Me.treeMenuCollapse = Me.AddButton(Me.treeMenu, "treeMenuCollapse", "Collapse All", False)
		Me.treeMenuAzSort = Me.AddButton(Me.treeMenu, "treeMenuAzSort", "Sort A-Z", False)
		Me.treeMenuExport = Me.AddButton(Me.treeMenu, "treeMenuExport", "Export", True)
		Me.treeMenuIconSmall = Me.AddButton(Me.treeMenu, "treeMenuIconSmall", "Small Icons", True)
		Me.treeMenuIconMedium = Me.AddButton(Me.treeMenu, "treeMenuIconMedium", "Medium Icons", False)
		Me.treeMenuIconLarge = Me.AddButton(Me.treeMenu, "treeMenuIconLarge", "Large Icons", False)
		Me.treeMenuIconExtra = Me.AddButton(Me.treeMenu, "treeMenuIconExtra", "Extra Large Icons", False)
		Me.treeMenuCustomize = Me.AddButton(Me.treeMenu, "treeMenuCustomize", "Customize", True)
		' The icon sizes show which size is in use.
		For Each sizeButton As BarButton In New BarButton() {Me.treeItemMenuIconSmall, Me.treeItemMenuIconMedium, Me.treeItemMenuIconLarge, Me.treeItemMenuIconExtra, Me.treeMenuIconSmall, Me.treeMenuIconMedium, Me.treeMenuIconLarge, Me.treeMenuIconExtra}
			' Check style lets each size button show a checked state; nothing here sets which one
			' is checked.
			sizeButton.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		Next
	End Sub

	Private Function AddButton(ByVal menu As PopupMenu, ByVal name As String, ByVal caption As String, ByVal beginGroup As Boolean) As BarButton
		Dim button As New BarButton() With {.Name = name, .Caption = caption}
		' Adding the button to the container ties its lifetime to the control, as Dispose disposes
		' the container.
		Me._components.Add(button)
		menu.ItemLinks.Add(button, beginGroup)
		Return button
	End Function

	''' <summary>The id of the selected list; Nothing when none is selected.</summary>
	Public ReadOnly Property SelectedTreeGuid As Guid?
		Get
			' The tag may be a plain Guid or a BarItemTag carrying an Id; a node with no tag or a
			' tag of any other type counts as no selection, as does having no selected node.
			Dim node As TreeNode = Me.tvTree.SelectedNode
			If node Is Nothing Then Return Nothing
			If TypeOf node.Tag Is Guid Then Return DirectCast(node.Tag, Guid)
			If TypeOf node.Tag Is BarItemTag Then Return DirectCast(node.Tag, BarItemTag).Id
			Return Nothing
		End Get
	End Property

	''' <summary>
	''' Fills the tree with the given top-level nodes (each node's tag is the id of its list);
	''' Nothing empties it.
	''' </summary>
	Public Sub l(ByVal roots As IEnumerable(Of TreeNode))
		' BeginUpdate stops the tree repainting for each removed and added node; the Finally makes
		' EndUpdate run even when reading the roots throws, so the tree never stays frozen.
		Me.tvTree.BeginUpdate()
		Try
			Me.tvTree.Nodes.Clear()
			' ToArray runs the sequence once, after the old nodes are cleared, and hands AddRange
			' the array it needs.
			If roots IsNot Nothing Then Me.tvTree.Nodes.AddRange(roots.ToArray())
		Finally
			Me.tvTree.EndUpdate()
		End Try
	End Sub

	''' <summary>Selects the node under the mouse and opens the list's or the tree's context menu.</summary>
	Private Sub OnTreeMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles tvTree.MouseUp
		' Only a right-button release opens a menu; other buttons are left to the TreeView's own
		' handling.
		If e.Button <> MouseButtons.Right Then Return
		Dim node As TreeNode = Me.tvTree.GetNodeAt(e.Location)
		' Selecting the node before the menu opens makes SelectedTreeGuid name the clicked node
		' when a menu action runs; a click on empty space leaves the earlier selection as it was.
		If node IsNot Nothing Then Me.tvTree.SelectedNode = node
		Dim menu As PopupMenu = If(node IsNot Nothing, Me.treeItemMenu, Me.treeMenu)
		' e.Location is in the tree's client coordinates, so it is converted to screen coordinates
		' for ShowPopup.
		menu.ShowPopup(Me.tvTree.PointToScreen(e.Location))
	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The container is disposed only on an explicit Dispose, not from a finalizer, since it
		' holds managed components.
		If disposing Then Me._components.Dispose()
		MyBase.Dispose(disposing)
	End Sub

End Class
