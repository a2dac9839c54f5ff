''' <summary>
''' Lets the user choose a to-do list: the lists of the open database in their tree (a list whose
''' parent is a list stands under it). <see cref="ItemTreeGuid"/> is the list selected when the
''' dialog opens and, after OK, the list chosen. OK (or a double click on a list) closes with OK;
''' OK is enabled only while a list is selected.
''' </summary>
Friend Class ToDoListSelectionForm
	Inherits Form

	''' <summary>What the list is chosen for.</summary>
	Public Enum eFrmSelectToDoListMode
		''' <summary>The list new tasks are placed in.</summary>
		PlaceTask
	End Enum

	Friend WithEvents tvLists As TreeView
	Friend WithEvents lblPrompt As Label
	Friend WithEvents btnOK As Button
	Friend WithEvents btnCancel As Button
	Private _mode As eFrmSelectToDoListMode = eFrmSelectToDoListMode.PlaceTask
	Private _itemTreeGuid As Guid?

	Public Sub New()
		MyBase.New()
		Me.SuspendLayout()
		Me.lblPrompt = New Label() With {.Name = "lblPrompt", .Dock = DockStyle.Top, .Height = 28, .Padding = New Padding(4, 6, 4, 0)}
		Me.tvLists = New TreeView() With {.Name = "tvLists", .Dock = DockStyle.Fill, .HideSelection = False}
		Dim buttons As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36, .Padding = New Padding(4)}
		Me.btnCancel = New Button() With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel}
		Me.btnOK = New Button() With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK, .Enabled = False}
		buttons.Controls.Add(Me.btnCancel)
		buttons.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.tvLists)
		Me.Controls.Add(Me.lblPrompt)
		Me.Controls.Add(buttons)
		Me.AcceptButton = Me.btnOK
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New Size(320, 360)
		Me.MinimizeBox = False
		Me.MaximizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = FormStartPosition.CenterParent
		Me.Text = "Select To-Do List"
		Me.ResumeLayout(False)
		Me.Mode = eFrmSelectToDoListMode.PlaceTask
	End Sub

	''' <summary>What the list is chosen for; it sets the prompt.</summary>
	Public Property Mode As eFrmSelectToDoListMode
		Get
			Return Me._mode
		End Get
		Set(ByVal value As eFrmSelectToDoListMode)
			Me._mode = value
			Select Case value
				Case eFrmSelectToDoListMode.PlaceTask
					Me.lblPrompt.Text = "Select the to-do list for the new tasks:"
			End Select
		End Set
	End Property

	''' <summary>The selected list: the one to select when the dialog opens, the one chosen after OK.</summary>
	Public Property ItemTreeGuid As Guid?
		Get
			Return Me._itemTreeGuid
		End Get
		Set(ByVal value As Guid?)
			Me._itemTreeGuid = value
			If Me.tvLists.Nodes.Count > 0 Then Me.SelectList(value)
		End Set
	End Property

	''' <summary>Fills the tree with the database's to-do lists and selects the current one.</summary>
	Protected Overrides Sub OnLoad(ByVal e As EventArgs)
		Me.FillLists()
		Me.SelectList(Me._itemTreeGuid)
		MyBase.OnLoad(e)
	End Sub

	Private Sub FillLists()
		Dim nodes As New Dictionary(Of Guid, TreeNode)()
		Dim parents As New Dictionary(Of Guid, Guid?)()
		For Each listId As Guid In DataModels.ModelTree.ToDoListIds()
			nodes(listId) = New TreeNode(DataModels.ModelTree.GetById(listId).DisplayName) With {.Tag = listId}
			Dim parentId As Guid? = DataModels.ModelTree.GetById(listId).ParentGuid
			parents(listId) = parentId
		Next
		Me.tvLists.BeginUpdate()
		Try
			Me.tvLists.Nodes.Clear()
			For Each pair As KeyValuePair(Of Guid, TreeNode) In nodes
				Dim parentId As Guid? = parents(pair.Key)
				If parentId.HasValue AndAlso nodes.ContainsKey(parentId.Value) Then
					nodes(parentId.Value).Nodes.Add(pair.Value)
				Else
					Me.tvLists.Nodes.Add(pair.Value)
				End If
			Next
			Me.tvLists.ExpandAll()
		Finally
			Me.tvLists.EndUpdate()
		End Try
	End Sub

	Private Sub SelectList(ByVal listId As Guid?)
		If Not listId.HasValue Then Return
		Dim found As TreeNode = FindNode(Me.tvLists.Nodes, listId.Value)
		If found IsNot Nothing Then Me.tvLists.SelectedNode = found
	End Sub

	Private Shared Function FindNode(ByVal nodes As TreeNodeCollection, ByVal listId As Guid) As TreeNode
		For Each node As TreeNode In nodes
			If listId.Equals(node.Tag) Then Return node
			Dim inner As TreeNode = FindNode(node.Nodes, listId)
			If inner IsNot Nothing Then Return inner
		Next
		Return Nothing
	End Function

	Private Sub OnListSelected(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvLists.AfterSelect
		Me.btnOK.Enabled = e.Node IsNot Nothing
		If e.Node IsNot Nothing Then Me._itemTreeGuid = DirectCast(e.Node.Tag, Guid)
	End Sub

	Private Sub OnListDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles tvLists.NodeMouseDoubleClick
		Me.tvLists.SelectedNode = e.Node
		Me.DialogResult = DialogResult.OK
		Me.Close()
	End Sub

End Class
