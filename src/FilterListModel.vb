Imports DevExpress.XtraBars

''' <summary>
''' The saved filters: listed and managed like a list of values, offered in the main window's
''' filter menu (gi), and added from the filter dialog's new filter (ApplyToItem with a
''' FilterState).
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

	''' <summary>Adds a filter made in the filter dialog, under the state's name.</summary>
	Public Overloads Sub ApplyToItem(ByVal state As FilterState, ByVal propertyChange As TaskStateFlags)
		ArgumentGuard.c(state, StringTable.a(7220))
		Dim item As Filter = Me.DbTable.CreateItem()
		item.Name = If(String.IsNullOrEmpty(state.Name), Me.GetNewObjectName(), state.Name)
		Me.ApplyToItems({item}, propertyChange)
	End Sub

	''' <summary>Builds the filter menu of the main window.</summary>
	Public Function gi() As FilterMenuBuilder
		Return New FilterMenuBuilder(Me)
	End Function

End Class

''' <summary>
''' Fills the main window's filter menu: the "no filter" item (for the NoFilter entry), then with
''' a database open one item per saved filter (for the FilterItem entry, each item's tag naming its
''' filter).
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
		Dim first As Boolean = True
		For Each filter As Filter In Me._model.a().Take(Math.Max(0, maximum))
			Dim item As New BarCheckItem() With {.Caption = filter.Name, .Tag = New BarItemTag(New Guid?(filter.Guid)) With {.Name = filter.Name}}
			menu.ItemLinks.Add(item, first)
			filterItem.RegisterControl(item)
			first = False
		Next
	End Sub

	''' <summary>Fills the menu with the no-filter item only.</summary>
	Public Sub ic(ByVal menu As PopupMenu, ByVal filterItem As ActionMenu, ByVal noFilter As ActionMenu)
		ArgumentGuard.c(menu, StringTable.a(7220))
		menu.ItemLinks.Clear()
		Dim item As New BarCheckItem() With {.Caption = Me._model.EmptyName}
		menu.ItemLinks.Add(item)
		noFilter.RegisterControl(item)
	End Sub

End Class
