Imports DevExpress.XtraBars

''' <summary>
''' The saved filters: listed and managed like a list of values, offered in the main window's
''' filter menu (gi), and read and kept for the filter dialog as a FilterState (GetById,
''' ApplyToItem).
''' </summary>
Friend NotInheritable Class FilterListModel
	Inherits ValueListModel(Of Filter)

	''' <summary>The name a new filter gets (numbered when taken).</summary>
	Public Const NewFilterName As String = "New filter"

	Protected Overrides ReadOnly Property PermanentDeletionPriority As Integer
		Get
			Return 60
		End Get
	End Property

	Protected Overrides Function GetTable(ByVal repository As ConnectionContext) As PositionedTableBase(Of Filter)
		Return repository.Filters
	End Function

	Protected Overrides Function GetName(ByVal item As Filter) As String
		Return item.Name
	End Function

	Public Overrides ReadOnly Property CanBeEmpty As Boolean
		Get
			Return False
		End Get
	End Property

	''' <summary>A name no filter has yet: NewFilterName, numbered from 2 when taken.</summary>
	Public Function GetNewObjectName() As String
		Dim names As New HashSet(Of String)(Me.a().Select(Function(item As Filter) item.Name), StringComparer.CurrentCultureIgnoreCase)
		Dim name As String = NewFilterName
		Dim number As Integer = 1
		While names.Contains(name)
			number += 1
			name = NewFilterName & " " & number.ToString(Globalization.CultureInfo.CurrentCulture)
		End While
		Return name
	End Function

	''' <summary>
	''' The saved filter with the id, with its criteria, for the filter dialog and the filter menu;
	''' KeyNotFoundException when there is none (or it is in the trash).
	''' </summary>
	Public Shadows Function GetById(ByVal id As Guid) As FilterState
		Return FilterState.Load(MyBase.GetById(id))
	End Function

	''' <summary>
	''' Keeps a filter made or edited in the filter dialog: a new filter (the state has no Guid) is
	''' added under the state's name, a stored one takes the state's name. The criteria are written
	''' as the filter's condition rows (FilterState.Save) before the filter is stored, so the filter
	''' menu and the task list see them when the filters change.
	''' </summary>
	Public Overloads Sub ApplyToItem(ByVal state As FilterState, ByVal propertyChange As TaskStateFlags)
		ArgumentGuard.c(state, StringTable.a(7220))
		Dim item As Filter = If(state.Guid.HasValue, MyBase.GetById(state.Guid.Value), Me.DbTable.CreateItem())
		item.Name = If(String.IsNullOrEmpty(state.Name), Me.GetNewObjectName(), state.Name)
		state.Save(item)
		Me.ApplyToItems({item}, propertyChange)
		state.Guid = item.Guid
	End Sub

	''' <summary>Builds the filter menu of the main window.</summary>
	Public Function gi() As FilterMenuBuilder
		Return New FilterMenuBuilder(Me)
	End Function

End Class

''' <summary>
''' Fills the main window's filter menu: the "no filter" item (for the NoFilter entry), then with
''' a database open one item per saved filter (for the FilterItem entry, each item's tag naming its
''' filter), above the menu's own entries.
''' </summary>
Friend NotInheritable Class FilterMenuBuilder

	Private ReadOnly _model As FilterListModel

	Public Sub New(ByVal model As FilterListModel)
		ArgumentGuard.c(model, StringTable.a(7220))
		Me._model = model
	End Sub

	''' <summary>Fills the menu with the no-filter item and at most maximum saved filters, in their order.</summary>
	Public Sub ib(ByVal menu As PopupMenu, ByVal filterItem As ActionMenu, ByVal noFilter As ActionMenu, ByVal maximum As Integer)
		Me.ic(menu, filterItem, noFilter)
		Dim place As Integer = 1
		For Each filter As Filter In Me._model.a().Take(Math.Max(0, maximum))
			Dim item As New BarCheckItem() With {.Caption = filter.Name, .Tag = New BarItemTag(New Guid?(filter.Guid)) With {.Name = filter.Name}}
			menu.ItemLinks.Insert(place, item).BeginGroup = place = 1
			filterItem.RegisterControl(item)
			place += 1
		Next
	End Sub

	''' <summary>
	''' Fills the menu with the no-filter item only, at its top. The items an earlier fill put in
	''' the menu (tagged with a BarItemTag that is no command) go, from the menu and from their
	''' entries; the menu's own entries (managing the filters, filtering subtasks: tagged as
	''' commands) stay below.
	''' </summary>
	Public Sub ic(ByVal menu As PopupMenu, ByVal filterItem As ActionMenu, ByVal noFilter As ActionMenu)
		ArgumentGuard.c(menu, StringTable.a(7220))
		For index As Integer = menu.ItemLinks.Count - 1 To 0 Step -1
			Dim tag As BarItemTag = TryCast(menu.ItemLinks(index).Item.Tag, BarItemTag)
			If tag IsNot Nothing AndAlso Not tag.IsCommand Then
				filterItem.UnregisterControl(menu.ItemLinks(index).Item)
				noFilter.UnregisterControl(menu.ItemLinks(index).Item)
				menu.ItemLinks.RemoveAt(index)
			End If
		Next
		If menu.ItemLinks.Count > 0 Then menu.ItemLinks(0).BeginGroup = True
		Dim item As New BarCheckItem() With {.Caption = Me._model.EmptyName, .Tag = New BarItemTag(CType(Nothing, Guid?)) With {.Name = Me._model.EmptyName}}
		menu.ItemLinks.Insert(0, item)
		noFilter.RegisterControl(item)
	End Sub

End Class
