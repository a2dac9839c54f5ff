Imports ComponentOwl.BetterListView

''' <summary>
''' One value of a list as the list's controls show it: its tag (id and name) and its colour.
''' </summary>
Friend NotInheritable Class ListEntry

	Public Sub New(ByVal tag As BarItemTag, ByVal color As Color)
		Me.Tag = tag
		Me.Color = color
	End Sub

	Public ReadOnly Property Tag As BarItemTag
	Public ReadOnly Property Color As Color

End Class

''' <summary>
''' Fills a combo box or a list view with the values of a list, in the list's order: the empty
''' value first where the list allows one (combo boxes only), and without the values left out.
''' </summary>
Friend NotInheritable Class ListFiller

	Private ReadOnly _entries As IList(Of ListEntry)
	Private ReadOnly _emptyEntry As ListEntry

	''' <summary>The values, and the entry of the empty value (Nothing when the list has none).</summary>
	Public Sub New(ByVal entries As IList(Of ListEntry), ByVal emptyEntry As ListEntry)
		ArgumentGuard.c(entries, StringTable.a(52021))
		Me._entries = entries
		Me._emptyEntry = emptyEntry
	End Sub

	''' <summary>The place of the value with the id (the empty value for Nothing) in a combo box filled by CreateList; -1 when not there.</summary>
	Public Function IndexOf(ByVal id As Guid?) As Integer
		Dim offset As Integer = If(Me._emptyEntry Is Nothing, 0, 1)
		If Not id.HasValue Then Return If(Me._emptyEntry Is Nothing, -1, 0)
		For index As Integer = 0 To Me._entries.Count - 1
			If Nullable.Equals(Me._entries(index).Tag.Id, id) Then Return index + offset
		Next
		Return -1
	End Function

	''' <summary>
	''' Lists the values in the control (a combo box, whose entries are replaced, or a list view,
	''' to which an item per value is added), leaving out the values with the given ids.
	''' </summary>
	Public Sub CreateList(ByVal control As Object, ByVal excludedIds As IEnumerable(Of Guid))
		ArgumentGuard.c(control, StringTable.a(7220))
		Dim excluded As New HashSet(Of Guid)(If(excludedIds, Enumerable.Empty(Of Guid)()))
		Dim shown As List(Of ListEntry) = Me._entries.Where(Function(entry As ListEntry) Not (entry.Tag.Id.HasValue AndAlso excluded.Contains(entry.Tag.Id.Value))).ToList()
		Dim listView As BetterListView = TryCast(control, BetterListView)
		If listView IsNot Nothing Then
			For Each entry As ListEntry In shown
				Dim item As New BetterListViewItem(entry.Tag.Name)
				item.Tag = entry.Tag
				If Not entry.Color.IsEmpty Then item.BackColor = entry.Color
				listView.Items.Add(item)
			Next
			Return
		End If
		Dim combo As ComboBox = TryCast(control, ComboBox)
		If combo Is Nothing Then Throw New ArgumentException(Nothing, NameOf(control))
		combo.BeginUpdate()
		Try
			combo.Items.Clear()
			If Me._emptyEntry IsNot Nothing Then combo.Items.Add(Me._emptyEntry.Tag)
			For Each entry As ListEntry In shown
				combo.Items.Add(entry.Tag)
			Next
		Finally
			combo.EndUpdate()
		End Try
	End Sub

End Class

''' <summary>
''' Fills the combo box of a list's default value: the default entry ("the value used last")
''' first when asked for, then the empty value where the list allows one, then the values.
''' </summary>
Friend NotInheritable Class ListEntries

	''' <summary>The name of the default entry.</summary>
	Public Const DefaultEntryName As String = "(Last used)"

	Private ReadOnly _filler As ListFiller

	Public Sub New(ByVal filler As ListFiller)
		ArgumentGuard.c(filler, StringTable.a(7220))
		Me._filler = filler
	End Sub

	''' <summary>Fills the combo box; with withDefaultEntry the default entry comes first.</summary>
	Public Sub FillItems(ByVal combo As ComboBox, Optional ByVal withDefaultEntry As Boolean = False)
		Me._filler.CreateList(combo, Nothing)
		If withDefaultEntry Then combo.Items.Insert(0, New BarItemTag(False, True, False) With {.Name = DefaultEntryName})
	End Sub

	''' <summary>The same as FillItems.</summary>
	Public Sub Update(ByVal combo As ComboBox, ByVal withDefaultEntry As Boolean)
		Me.FillItems(combo, withDefaultEntry)
	End Sub

End Class

''' <summary>
''' Fills a menu with one item per value of a list (the empty value first where the list allows
''' one); each item's tag names its value, and a click on any of them raises the action's Click.
''' </summary>
Friend NotInheritable Class ListMenuBuilder

	Private ReadOnly _entries As IList(Of ListEntry)
	Private ReadOnly _emptyEntry As ListEntry

	Public Sub New(ByVal entries As IList(Of ListEntry), ByVal emptyEntry As ListEntry)
		ArgumentGuard.c(entries, StringTable.a(52021))
		Me._entries = entries
		Me._emptyEntry = emptyEntry
	End Sub

	''' <summary>
	''' Replaces the items of the menu by the values' items and gives them to the action (made
	''' when the caller has none yet; an action given is emptied first).
	''' </summary>
	Public Sub PopulateToolStrip(ByVal menu As ToolStrip, ByRef action As MenuAction)
		ArgumentGuard.c(menu, StringTable.a(7220))
		If action Is Nothing Then
			action = New MenuAction()
		Else
			action.Clear()
		End If
		menu.Items.Clear()
		Dim all As New List(Of ListEntry)()
		If Me._emptyEntry IsNot Nothing Then all.Add(Me._emptyEntry)
		all.AddRange(Me._entries)
		For Each entry As ListEntry In all
			Dim item As New ToolStripMenuItem(entry.Tag.Name) With {.Tag = entry.Tag}
			menu.Items.Add(item)
			action.Add(item)
		Next
	End Sub

End Class

''' <summary>
''' What the filter dialog reads of a list's table: the columns that keep the values' positions.
''' Columns gives the same object, so the dialog reads Table.Columns.PositionColumns.
''' </summary>
Friend NotInheritable Class ListTableInfo

	Private ReadOnly _positionColumns As IList(Of IColumn)

	Public Sub New(ByVal positionColumns As IList(Of IColumn))
		Me._positionColumns = If(positionColumns, New List(Of IColumn)())
	End Sub

	Public ReadOnly Property Columns As ListTableInfo
		Get
			Return Me
		End Get
	End Property

	Public ReadOnly Property PositionColumns As IList(Of IColumn)
		Get
			Return Me._positionColumns
		End Get
	End Property

End Class
