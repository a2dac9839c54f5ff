''' <summary>
''' The tree of to-do lists, memos and spreadsheets of the open database: its items in tree order,
''' the to-do list new tasks go to, the icons of the items and the tree's sorting by name.
''' </summary>
Friend NotInheritable Class TreeModel
	Inherits ModelStoreBase(Of TreeItem)

	''' <summary>The size of an item's icon.</summary>
	Private Const IconSize As Integer = 16

	Private ReadOnly _icons As New Dictionary(Of Integer, Image)()

	Protected Overrides ReadOnly Property PermanentDeletionPriority As Integer
		Get
			Return 70
		End Get
	End Property

	Protected Overrides Function GetTable(ByVal repository As ConnectionContext) As PositionedTableBase(Of TreeItem)
		Return repository.Tree
	End Function

	''' <summary>The items not in the trash, depth first: each item followed by its children, siblings in their order.</summary>
	Private Function ItemsInTreeOrder() As List(Of TreeItem)
		Dim items As List(Of TreeItem) = Me.a().ToList()
		Dim children As ILookup(Of Guid?, TreeItem) = items.ToLookup(Function(item As TreeItem) item.ParentGuid)
		Dim result As New List(Of TreeItem)(items.Count)
		Dim add As Action(Of Guid?) = Nothing
		add = Sub(parent As Guid?)
			      For Each child As TreeItem In children(parent).OrderBy(Function(item As TreeItem) item.Position)
				      result.Add(child)
				      add(child.Guid)
			      Next
		      End Sub
		add(Nothing)
		Return result
	End Function

	''' <summary>The ids of the to-do lists, in tree order.</summary>
	Public Function ToDoListIds() As IList(Of Guid)
		Return Me.ItemsInTreeOrder().Where(Function(item As TreeItem) item.Type = TreeItem.eType.ToDoList).Select(Function(item As TreeItem) item.Guid).ToList()
	End Function

	''' <summary>The number of to-do lists.</summary>
	Public Function ToDoListCount() As Integer
		Return Me.a().Count(Function(item As TreeItem) item.Type = TreeItem.eType.ToDoList)
	End Function

	''' <summary>True when the id names a to-do list of the tree (not in the trash).</summary>
	Public Function IsToDoList(ByVal id As Guid) As Boolean
		Dim item As TreeItem = Me.FindById(id)
		Return item IsNot Nothing AndAlso item.Type = TreeItem.eType.ToDoList
	End Function

	''' <summary>
	''' The to-do list new tasks go to, as the settings say (for tasks added through the global
	''' hotkey or menu, their own choice when they have one): the chosen list, or else the list
	''' chosen last, or else the first list; Nothing when the tree has no list.
	''' </summary>
	Public Function GetDefaultToDoList(ByVal viaGlobalHotkey As Boolean) As Guid?
		Dim settings As SettingsModel = DataModels.ModelSettings
		Dim mode As RecurrenceSettings.eNewTasksToDoListMode = settings.f()
		Dim chosen As Guid? = settings.p()
		If viaGlobalHotkey AndAlso settings.j() Then
			mode = settings.h()
			chosen = settings.n()
		End If
		If mode = RecurrenceSettings.eNewTasksToDoListMode.SpecificToDoList AndAlso chosen.HasValue AndAlso Me.IsToDoList(chosen.Value) Then Return chosen
		Dim last As Guid? = settings.LastToDoList()
		If last.HasValue AndAlso Me.IsToDoList(last.Value) Then Return last
		Dim lists As IList(Of Guid) = Me.ToDoListIds()
		If lists.Count = 0 Then Return Nothing
		Return lists(0)
	End Function

	''' <summary>The icon with the number (a blank placeholder, as the icon art is not in the project).</summary>
	Public Function GetIcon(ByVal iconId As Integer) As Image
		Dim icon As Image = Nothing
		If Not Me._icons.TryGetValue(iconId, icon) Then
			icon = New Bitmap(IconSize, IconSize)
			Me._icons(iconId) = icon
		End If
		Return icon
	End Function

	''' <summary>Reports the items (just stored) to the views of the tree as added.</summary>
	Public Sub UpdateFilteredNodes(ByVal items As IEnumerable(Of TreeItem))
		Me.CreateNewItems(items)
	End Sub

	''' <summary>True when the tree keeps its items sorted by name.</summary>
	Public Function IsTreeAutoSort() As Boolean
		Return DataModels.ModelSettings.IsTreeAutoSort()
	End Function

	''' <summary>The same as IsTreeAutoSort: whether the items are put in order again by name.</summary>
	Public Function ReorderOnCompact() As Boolean
		Return Me.IsTreeAutoSort()
	End Function

	''' <summary>
	''' Keeps whether the tree is sorted by name; when it is, sorts the children of the parent
	''' (all levels of the tree for Nothing) by name.
	''' </summary>
	Public Sub SetTreeAutoSort(ByVal value As Boolean, ByVal parentId As Guid?)
		DataModels.ModelSettings.SetTreeAutoSort(value)
		If Not value Then Return
		Dim items As List(Of TreeItem) = Me.a().ToList()
		Dim moved As New List(Of TreeItem)()
		For Each siblings As IGrouping(Of Guid?, TreeItem) In items.GroupBy(Function(item As TreeItem) item.ParentGuid)
			If parentId.HasValue AndAlso Not Nullable.Equals(siblings.Key, parentId) Then Continue For
			Dim position As Integer = 0
			For Each item As TreeItem In siblings.OrderBy(Function(sibling As TreeItem) sibling.Name, StringComparer.CurrentCultureIgnoreCase)
				If item.Position <> position Then
					item.Position = position
					moved.Add(item)
				End If
				position += 1
			Next
		Next
		If moved.Count > 0 Then Me.ApplyToItems(moved, TaskStateFlags.None)
	End Sub

	''' <summary>Shows the memo of the tree item in the notes editor (an empty note when it has none).</summary>
	Public Sub LoadMemo(ByVal treeGuid As Guid, ByVal helper As NotesHelper)
		ArgumentGuard.c(helper, NameOf(helper))
		Dim item As TreeItem = Me.GetById(treeGuid)
		helper.Load(treeGuid, If(item.Memo.IsComplete, item.Memo.Data, Nothing))
	End Sub

	''' <summary>Shows the spreadsheet of the tree item in the spreadsheet control (an empty sheet when it has none).</summary>
	Public Sub LoadSpreadsheet(ByVal treeGuid As Guid, ByVal spreadsheet As SpreadsheetControl2)
		ArgumentGuard.c(spreadsheet, NameOf(spreadsheet))
		Dim item As TreeItem = Me.GetById(treeGuid)
		If item.Spreadsheet.IsComplete AndAlso item.Spreadsheet.HasData Then
			spreadsheet.LoadDocument(item.Spreadsheet.Data)
		Else
			spreadsheet.CreateNewDocument()
		End If
	End Sub

End Class
