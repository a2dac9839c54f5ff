' Stand-in for the ComponentOwl BetterListView library, written from this program's calls on plain
' Windows Forms: the list is a ListView whose items can be hidden, looked up by name, and walked
' with For Each.

Namespace ComponentOwl.BetterListView

#Region "Enums"

	''' <summary>What an item's check box looks like.</summary>
	Public Enum BetterListViewCheckBoxAppearance
		Hide = 0
		CheckBox = 1
		RadioButton = 2
	End Enum

	''' <summary>When the column headers show.</summary>
	Public Enum BetterListViewColumnHeaderDisplayMode
		ShowAlways = 0
		ShowDetails = 1
		Hide = 2
	End Enum

	''' <summary>How a column header reacts to clicks.</summary>
	Public Enum BetterListViewColumnHeaderStyle
		[Default] = 0
		Nonclickable = 1
		Clickable = 2
		Sortable = 3
		Hidden = 4
	End Enum

	''' <summary>Which grid lines are drawn.</summary>
	Public Enum BetterListViewGridLines
		None = 0
		Horizontal = 1
		Vertical = 2
		Grid = 3
	End Enum

	''' <summary>How the selection looks when the list has no focus.</summary>
	Public Enum BetterListViewHideSelectionMode
		Hide = 0
		Disable = 1
		KeepSelection = 2
	End Enum

	''' <summary>Whether the user may drag items to reorder them.</summary>
	Public Enum BetterListViewItemReorderMode
		Disabled = 0
		Enabled = 1
		Custom = 2
	End Enum

	''' <summary>Details of item reordering.</summary>
	<Flags>
	Public Enum BetterListViewItemReorderOptions
		None = 0
		ShowIndicator = 1
		AllowSortedReorder = 2
	End Enum

	''' <summary>How a label edit starts.</summary>
	Public Enum BetterListViewLabelEditActivation
		None = 0
		SingleClick = 1
		DoubleClick = 2
		Keyboard = 3
	End Enum

	''' <summary>How typing finds items.</summary>
	Public Enum BetterListViewSearchMode
		Disabled = 0
		Prefix = 1
		Substring = 2
		PrefixOrSubstring = 3
	End Enum

	''' <summary>Details of finding items by typing.</summary>
	<Flags>
	Public Enum BetterListViewSearchOptions
		None = 0
		UpdateSearchHighlight = 1
		CaseSensitive = 2
	End Enum

	''' <summary>Whether sub items take the focus.</summary>
	Public Enum BetterListViewSubItemFocusBehavior
		None = 0
		Auto = 1
		All = 2
	End Enum

	''' <summary>How the items are laid out; the numbers are those of the Windows Forms view.</summary>
	Public Enum BetterListViewView
		LargeIcon = 0
		Details = 1
		SmallIcon = 2
		List = 3
		Tile = 4
	End Enum

#End Region

#Region "Settings"

	''' <summary>
	''' The text the list shows while it has no items.
	''' </summary>
	Public Class BetterListViewEmptyText

		Public Sub New(text As String, font As Font, color As Color)
			Me.Text = text
			Me.Font = font
			Me.Color = color
		End Sub

		''' <summary>The text.</summary>
		Public Property Text As String

		''' <summary>Its font.</summary>
		Public Property Font As Font

		''' <summary>Its colour.</summary>
		Public Property Color As Color

	End Class

	''' <summary>
	''' How typing finds items.
	''' </summary>
	Public Class BetterListViewSearchSettings

		Public Sub New(mode As BetterListViewSearchMode, options As BetterListViewSearchOptions, subItemIndices As Integer())
			Me.Mode = mode
			Me.Options = options
			Me.SubItemIndices = If(subItemIndices, New Integer() {})
		End Sub

		''' <summary>How typing finds items.</summary>
		Public ReadOnly Property Mode As BetterListViewSearchMode

		''' <summary>Details of the search.</summary>
		Public ReadOnly Property Options As BetterListViewSearchOptions

		''' <summary>The columns searched besides the first.</summary>
		Public ReadOnly Property SubItemIndices As Integer()

	End Class

	''' <summary>
	''' One column the list is sorted by.
	''' </summary>
	Public Class BetterListViewSortInfo

		Public Sub New(columnIndex As Integer, ascending As Boolean)
			Me.ColumnIndex = columnIndex
			Me.Ascending = ascending
		End Sub

		''' <summary>The column's position.</summary>
		Public ReadOnly Property ColumnIndex As Integer

		''' <summary>Whether the order is ascending.</summary>
		Public ReadOnly Property Ascending As Boolean

	End Class

	''' <summary>
	''' The columns the list is sorted by, most important first.
	''' </summary>
	Public Class BetterListViewSortList
		Inherits System.Collections.ObjectModel.Collection(Of BetterListViewSortInfo)

		Public Sub New()
		End Sub

		''' <summary>Adds a column to sort by.</summary>
		Public Overloads Sub Add(columnIndex As Integer, ascending As Boolean)
			Me.Add(New BetterListViewSortInfo(columnIndex, ascending))
		End Sub

	End Class

	''' <summary>
	''' Spacing of items in the details layout.
	''' </summary>
	Public Class BetterListViewLayoutItems

		''' <summary>Space inside each item.</summary>
		Public Property ElementInnerPadding As Padding

		''' <summary>Space between items.</summary>
		Public Property ElementOuterPadding As Size

		''' <summary>Space around the image.</summary>
		Public Property ImagePadding As Padding

		''' <summary>Space around the text.</summary>
		Public Property TextPadding As Padding

	End Class

	''' <summary>
	''' Layout of the item columns in the details layout.
	''' </summary>
	Public Class BetterListViewLayoutColumns

		''' <summary>The most lines of text an item shows.</summary>
		Public Property MaximumTextLines As Integer = 1

	End Class

#End Region

#Region "Columns and items"

	''' <summary>
	''' A column of the list.
	''' </summary>
	Public Class BetterListViewColumnHeader
		Inherits ColumnHeader

		Public Sub New()
		End Sub

		Public Sub New(name As String, text As String, width As Integer)
			Me.Name = name
			Me.Text = text
			Me.Width = width
		End Sub

		''' <summary>The narrowest the user may make the column.</summary>
		Public Property MinimumWidth As Integer

		''' <summary>How the header reacts to clicks.</summary>
		Public Property Style As BetterListViewColumnHeaderStyle = BetterListViewColumnHeaderStyle.Default

		''' <summary>The header's font.</summary>
		Public Property Font As Font

		''' <summary>The header's text colour.</summary>
		Public Property ForeColor As Color

	End Class

	''' <summary>
	''' An item of the list. A hidden item stays in the list's <c>Items</c> but does not show.
	''' </summary>
	Public Class BetterListViewItem
		Inherits ListViewItem

		Private _visible As Boolean = True

		Public Sub New()
		End Sub

		Public Sub New(text As String)
			MyBase.New(text)
		End Sub

		Public Sub New(texts As String())
			MyBase.New(texts)
		End Sub

		''' <summary>The list that holds the item.</summary>
		Friend Property Owner As BetterListViewBase

		''' <summary>What the item's check box looks like.</summary>
		Public Property CheckBoxAppearance As BetterListViewCheckBoxAppearance = BetterListViewCheckBoxAppearance.CheckBox

		''' <summary>Whether the item shows.</summary>
		Public Property Visible As Boolean
			Get
				Return Me._visible
			End Get
			Set(value As Boolean)
				If Me._visible = value Then Return
				Me._visible = value
				If Me.Owner IsNot Nothing Then Me.Owner.Items.OnVisibleChanged(Me)
			End Set
		End Property

		''' <summary>The item's position among all the list's items, hidden ones included.</summary>
		Public Shadows ReadOnly Property Index As Integer
			Get
				If Me.Owner Is Nothing Then Return -1
				Return Me.Owner.Items.IndexOf(Me)
			End Get
		End Property

	End Class

	''' <summary>
	''' All items of the list, hidden ones included, in order. The shown ones are the ListView's own
	''' items.
	''' </summary>
	Public Class BetterListViewItemCollection
		Implements IList(Of BetterListViewItem), IList

		Private ReadOnly _owner As BetterListViewBase
		Private ReadOnly _items As New List(Of BetterListViewItem)

		Friend Sub New(owner As BetterListViewBase)
			Me._owner = owner
		End Sub

		''' <summary>The number of items.</summary>
		Public ReadOnly Property Count As Integer Implements ICollection(Of BetterListViewItem).Count, ICollection.Count
			Get
				Return Me._items.Count
			End Get
		End Property

		''' <summary>The item at a position.</summary>
		Default Public Property Item(index As Integer) As BetterListViewItem Implements IList(Of BetterListViewItem).Item
			Get
				Return Me._items(index)
			End Get
			Set(value As BetterListViewItem)
				Me.RemoveAt(index)
				Me.Insert(index, value)
			End Set
		End Property

		''' <summary>The item with a name, or Nothing.</summary>
		Default Public ReadOnly Property Item(name As String) As BetterListViewItem
			Get
				Return Me._items.FirstOrDefault(Function(i) String.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase))
			End Get
		End Property

		''' <summary>Adds an item at the end.</summary>
		Public Function Add(item As BetterListViewItem) As BetterListViewItem
			Me.Insert(Me._items.Count, item)
			Return item
		End Function

		''' <summary>Adds an item with this text at the end.</summary>
		Public Function Add(text As String) As BetterListViewItem
			Return Me.Add(New BetterListViewItem(text))
		End Function

		''' <summary>Adds items at the end.</summary>
		Public Sub AddRange(items As IEnumerable(Of BetterListViewItem))
			Me._owner.BeginUpdate()
			Try
				For Each item As BetterListViewItem In items.ToList()
					Me.Add(item)
				Next
			Finally
				Me._owner.EndUpdate()
			End Try
		End Sub

		''' <summary>Puts an item at a position.</summary>
		Public Sub Insert(index As Integer, item As BetterListViewItem) Implements IList(Of BetterListViewItem).Insert
			If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
			Me._items.Insert(index, item)
			item.Owner = Me._owner
			If item.Visible Then Me._owner.ShownItems.Insert(Me.ShownIndex(item), item)
		End Sub

		''' <summary>Takes an item out.</summary>
		Public Function Remove(item As BetterListViewItem) As Boolean Implements ICollection(Of BetterListViewItem).Remove
			Dim index As Integer = Me._items.IndexOf(item)
			If index < 0 Then Return False
			Me.RemoveAt(index)
			Return True
		End Function

		''' <summary>Takes out the item at a position.</summary>
		Public Sub RemoveAt(index As Integer) Implements IList(Of BetterListViewItem).RemoveAt, IList.RemoveAt
			Dim item As BetterListViewItem = Me._items(index)
			Me._items.RemoveAt(index)
			If item.ListView IsNot Nothing Then Me._owner.ShownItems.Remove(item)
			item.Owner = Nothing
		End Sub

		''' <summary>Takes out every item.</summary>
		Public Sub Clear() Implements ICollection(Of BetterListViewItem).Clear, IList.Clear
			For Each item As BetterListViewItem In Me._items
				item.Owner = Nothing
			Next
			Me._items.Clear()
			Me._owner.ShownItems.Clear()
		End Sub

		''' <summary>True when the list holds the item.</summary>
		Public Function Contains(item As BetterListViewItem) As Boolean Implements ICollection(Of BetterListViewItem).Contains
			Return Me._items.Contains(item)
		End Function

		''' <summary>True when the list holds an item with this name.</summary>
		Public Function ContainsKey(name As String) As Boolean
			Return Me.Item(name) IsNot Nothing
		End Function

		''' <summary>The position of an item, or -1.</summary>
		Public Function IndexOf(item As BetterListViewItem) As Integer Implements IList(Of BetterListViewItem).IndexOf
			Return Me._items.IndexOf(item)
		End Function

		''' <summary>The position of the item with this name, or -1.</summary>
		Public Function IndexOfKey(name As String) As Integer
			Return Me._items.FindIndex(Function(i) String.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase))
		End Function

		''' <summary>
		''' Where a shown item goes among the ListView's items: after the shown items before it.
		''' </summary>
		Private Function ShownIndex(item As BetterListViewItem) As Integer
			Dim count As Integer = 0
			For Each other As BetterListViewItem In Me._items
				If other Is item Then Exit For
				If other.Visible AndAlso other.ListView IsNot Nothing Then count += 1
			Next
			Return count
		End Function

		Friend Sub OnVisibleChanged(item As BetterListViewItem)
			If Not Me._items.Contains(item) Then Return
			If item.Visible Then
				If item.ListView Is Nothing Then Me._owner.ShownItems.Insert(Me.ShownIndex(item), item)
			ElseIf item.ListView IsNot Nothing Then
				Me._owner.ShownItems.Remove(item)
			End If
		End Sub

		Public Function GetEnumerator() As IEnumerator(Of BetterListViewItem) Implements IEnumerable(Of BetterListViewItem).GetEnumerator
			Return Me._items.ToList().GetEnumerator()
		End Function

		Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
			Return Me.GetEnumerator()
		End Function

		Private Sub Add1(item As BetterListViewItem) Implements ICollection(Of BetterListViewItem).Add
			Me.Add(item)
		End Sub

		Private Sub CopyTo(array As BetterListViewItem(), arrayIndex As Integer) Implements ICollection(Of BetterListViewItem).CopyTo
			Me._items.CopyTo(array, arrayIndex)
		End Sub

		Private ReadOnly Property IsReadOnly As Boolean Implements ICollection(Of BetterListViewItem).IsReadOnly, IList.IsReadOnly
			Get
				Return False
			End Get
		End Property

		Private Property Item1(index As Integer) As Object Implements IList.Item
			Get
				Return Me._items(index)
			End Get
			Set(value As Object)
				Me.Item(index) = DirectCast(value, BetterListViewItem)
			End Set
		End Property

		Private Function Add2(value As Object) As Integer Implements IList.Add
			Me.Add(DirectCast(value, BetterListViewItem))
			Return Me._items.Count - 1
		End Function

		Private Function Contains1(value As Object) As Boolean Implements IList.Contains
			Return Me._items.Contains(TryCast(value, BetterListViewItem))
		End Function

		Private Function IndexOf1(value As Object) As Integer Implements IList.IndexOf
			Return Me._items.IndexOf(TryCast(value, BetterListViewItem))
		End Function

		Private Sub Insert1(index As Integer, value As Object) Implements IList.Insert
			Me.Insert(index, DirectCast(value, BetterListViewItem))
		End Sub

		Private Sub Remove1(value As Object) Implements IList.Remove
			Me.Remove(TryCast(value, BetterListViewItem))
		End Sub

		Private ReadOnly Property IsFixedSize As Boolean Implements IList.IsFixedSize
			Get
				Return False
			End Get
		End Property

		Private Sub CopyTo1(array As Array, index As Integer) Implements ICollection.CopyTo
			DirectCast(Me._items, ICollection).CopyTo(array, index)
		End Sub

		Private ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
			Get
				Return DirectCast(Me._items, ICollection).SyncRoot
			End Get
		End Property

		Private ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
			Get
				Return False
			End Get
		End Property

	End Class

	''' <summary>
	''' The columns of the list.
	''' </summary>
	Public Class BetterListViewColumnHeaderCollection
		Implements IEnumerable(Of ColumnHeader)

		Private ReadOnly _columns As ListView.ColumnHeaderCollection

		Friend Sub New(columns As ListView.ColumnHeaderCollection)
			Me._columns = columns
		End Sub

		''' <summary>The number of columns.</summary>
		Public ReadOnly Property Count As Integer
			Get
				Return Me._columns.Count
			End Get
		End Property

		''' <summary>The column at a position.</summary>
		Default Public ReadOnly Property Item(index As Integer) As ColumnHeader
			Get
				Return Me._columns(index)
			End Get
		End Property

		''' <summary>The column with a name, or Nothing.</summary>
		Default Public ReadOnly Property Item(name As String) As ColumnHeader
			Get
				Return Me._columns(name)
			End Get
		End Property

		''' <summary>Adds a column.</summary>
		Public Function Add(column As ColumnHeader) As ColumnHeader
			Me._columns.Add(column)
			Return column
		End Function

		''' <summary>Adds a column with this text.</summary>
		Public Function Add(text As String) As ColumnHeader
			Return Me._columns.Add(text)
		End Function

		''' <summary>Adds columns (the designer hands them over as objects).</summary>
		Public Sub AddRange(columns As IEnumerable)
			For Each column As ColumnHeader In columns
				Me._columns.Add(column)
			Next
		End Sub

		''' <summary>Takes a column out.</summary>
		Public Sub Remove(column As ColumnHeader)
			Me._columns.Remove(column)
		End Sub

		''' <summary>Takes out every column.</summary>
		Public Sub Clear()
			Me._columns.Clear()
		End Sub

		''' <summary>The position of a column, or -1.</summary>
		Public Function IndexOf(column As ColumnHeader) As Integer
			Return Me._columns.IndexOf(column)
		End Function

		Public Function GetEnumerator() As IEnumerator(Of ColumnHeader) Implements IEnumerable(Of ColumnHeader).GetEnumerator
			Return Me._columns.Cast(Of ColumnHeader)().ToList().GetEnumerator()
		End Function

		Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
			Return Me.GetEnumerator()
		End Function

	End Class

#End Region

#Region "Event arguments"

	''' <summary>
	''' An item that was selected or unselected.
	''' </summary>
	Public Class BetterListViewItemSelectionChangedEventArgs
		Inherits EventArgs

		Public Sub New(item As BetterListViewItem, isSelected As Boolean)
			Me.Item = item
			Me.IsSelected = isSelected
		End Sub

		''' <summary>The item.</summary>
		Public ReadOnly Property Item As BetterListViewItem

		''' <summary>Whether it is now selected.</summary>
		Public ReadOnly Property IsSelected As Boolean

	End Class

	''' <summary>Handles <see cref="BetterListViewBase.ItemSelectionChanged"/>.</summary>
	Public Delegate Sub BetterListViewItemSelectionChangedEventHandler(sender As Object, e As BetterListViewItemSelectionChangedEventArgs)

	''' <summary>
	''' An item the user activated (double-clicked or pressed Enter on).
	''' </summary>
	Public Class BetterListViewItemActivateEventArgs
		Inherits EventArgs

		Public Sub New(item As BetterListViewItem)
			Me.Item = item
		End Sub

		''' <summary>The item.</summary>
		Public ReadOnly Property Item As BetterListViewItem

	End Class

	''' <summary>Handles <see cref="BetterListViewBase.ItemActivate"/>.</summary>
	Public Delegate Sub BetterListViewItemActivateEventHandler(sender As Object, e As BetterListViewItemActivateEventArgs)

#End Region

#Region "List"

	''' <summary>
	''' The list control: a ListView in details view with the list's extra settings. The settings
	''' that Windows Forms can show (fonts, item colour, grid lines, hidden selection, empty text,
	''' label editing) are shown; the others are kept.
	''' </summary>
	Public Class BetterListViewBase
		Inherits ListView

		Private _emptyText As BetterListViewEmptyText
		Private _gridLines As BetterListViewGridLines = BetterListViewGridLines.None
		Private _hideSelectionMode As BetterListViewHideSelectionMode = BetterListViewHideSelectionMode.Hide
		Private _labelEditActivation As BetterListViewLabelEditActivation = BetterListViewLabelEditActivation.None
		Private _foreColorItems As Color = Color.Empty
		Private _fontItems As Font

		Public Sub New()
			Me.View = System.Windows.Forms.View.Details
			Me.FullRowSelect = True
			Me.HideSelection = True
			Me.DoubleBuffered = True
			Me.Items = New BetterListViewItemCollection(Me)
			Me.Columns = New BetterListViewColumnHeaderCollection(MyBase.Columns)
		End Sub

		''' <summary>Raised when an item is selected or unselected.</summary>
		Public Shadows Event ItemSelectionChanged As BetterListViewItemSelectionChangedEventHandler

		''' <summary>Raised when the user activates an item.</summary>
		Public Shadows Event ItemActivate As BetterListViewItemActivateEventHandler

		''' <summary>All items, hidden ones included.</summary>
		Public Shadows ReadOnly Property Items As BetterListViewItemCollection

		''' <summary>The columns.</summary>
		Public Shadows ReadOnly Property Columns As BetterListViewColumnHeaderCollection

		''' <summary>The items the ListView shows.</summary>
		Friend ReadOnly Property ShownItems As ListViewItemCollection
			Get
				Return MyBase.Items
			End Get
		End Property

		''' <summary>The text colour of the items.</summary>
		Public Property ForeColorItems As Color
			Get
				Return If(Me._foreColorItems.IsEmpty, Me.ForeColor, Me._foreColorItems)
			End Get
			Set(value As Color)
				Me._foreColorItems = value
				If Not value.IsEmpty Then Me.ForeColor = value
			End Set
		End Property

		''' <summary>The font of the items.</summary>
		Public Property FontItems As Font
			Get
				Return If(Me._fontItems, Me.Font)
			End Get
			Set(value As Font)
				Me._fontItems = value
				If value IsNot Nothing Then Me.Font = value
			End Set
		End Property

		''' <summary>The font of the column headers.</summary>
		Public Property FontColumns As Font

		''' <summary>The font of the group headers.</summary>
		Public Property FontGroups As Font

		''' <summary>The text shown while the list has no items.</summary>
		Public Property EmptyText As BetterListViewEmptyText
			Get
				Return Me._emptyText
			End Get
			Set(value As BetterListViewEmptyText)
				Me._emptyText = value
				Me.Invalidate()
			End Set
		End Property

		''' <summary>Which grid lines are drawn.</summary>
		Public Shadows Property GridLines As BetterListViewGridLines
			Get
				Return Me._gridLines
			End Get
			Set(value As BetterListViewGridLines)
				Me._gridLines = value
				MyBase.GridLines = (value <> BetterListViewGridLines.None)
			End Set
		End Property

		''' <summary>How the selection looks when the list has no focus.</summary>
		Public Property HideSelectionMode As BetterListViewHideSelectionMode
			Get
				Return Me._hideSelectionMode
			End Get
			Set(value As BetterListViewHideSelectionMode)
				Me._hideSelectionMode = value
				Me.HideSelection = (value = BetterListViewHideSelectionMode.Hide)
			End Set
		End Property

		''' <summary>How a label edit starts.</summary>
		Public Property LabelEditActivation As BetterListViewLabelEditActivation
			Get
				Return Me._labelEditActivation
			End Get
			Set(value As BetterListViewLabelEditActivation)
				Me._labelEditActivation = value
				Me.LabelEdit = (value <> BetterListViewLabelEditActivation.None)
			End Set
		End Property

		''' <summary>How typing finds items.</summary>
		Public Property SearchSettings As BetterListViewSearchSettings

		''' <summary>The columns the list is sorted by.</summary>
		Public Property SortList As BetterListViewSortList

		''' <summary>Whether the user may drag items to reorder them.</summary>
		Public Property ItemReorderMode As BetterListViewItemReorderMode

		''' <summary>Details of item reordering.</summary>
		Public Property ItemReorderOptions As BetterListViewItemReorderOptions

		''' <summary>Whether a drop shows both the insertion mark and the target item.</summary>
		Public Property ItemDropDisplayMixed As Boolean

		''' <summary>Spacing of items in the details layout.</summary>
		Public ReadOnly Property LayoutItemsDetails As New BetterListViewLayoutItems()

		''' <summary>Layout of the item columns in the details layout.</summary>
		Public ReadOnly Property LayoutItemsDetailsColumns As New BetterListViewLayoutColumns()

		''' <summary>The delay between steps while dragging scrolls the list, in milliseconds.</summary>
		Public Property AutoScrollStepDelay As Integer

		''' <summary>Whether items grow to fit their text in the details view.</summary>
		Public Property AutoSizeItemsInDetailsView As Boolean

		''' <summary>Whether check boxes line up with the items' images.</summary>
		Public Property CheckBoxesAlign As Boolean

		''' <summary>When the column headers show.</summary>
		Public Property ColumnsDisplayMode As BetterListViewColumnHeaderDisplayMode
			Get
				Return Me._columnsDisplayMode
			End Get
			Set(value As BetterListViewColumnHeaderDisplayMode)
				Me._columnsDisplayMode = value
				Me.HeaderStyle = If(value = BetterListViewColumnHeaderDisplayMode.Hide, ColumnHeaderStyle.None, ColumnHeaderStyle.Nonclickable)
			End Set
		End Property
		Private _columnsDisplayMode As BetterListViewColumnHeaderDisplayMode = BetterListViewColumnHeaderDisplayMode.ShowAlways

		''' <summary>How far one mouse wheel step scrolls, in lines.</summary>
		Public Property MouseWheelScrollExtent As Single = 3.0F

		''' <summary>Whether sub items take the focus.</summary>
		Public Property SubItemFocusBehavior As BetterListViewSubItemFocusBehavior

		Protected Overrides Sub OnItemSelectionChanged(e As ListViewItemSelectionChangedEventArgs)
			MyBase.OnItemSelectionChanged(e)
			RaiseEvent ItemSelectionChanged(Me, New BetterListViewItemSelectionChangedEventArgs(TryCast(e.Item, BetterListViewItem), e.IsSelected))
		End Sub

		Protected Overrides Sub OnItemActivate(e As EventArgs)
			MyBase.OnItemActivate(e)
			Dim item As BetterListViewItem = If(Me.FocusedItem, If(Me.SelectedItems.Count > 0, Me.SelectedItems(0), Nothing))
			RaiseEvent ItemActivate(Me, New BetterListViewItemActivateEventArgs(item))
		End Sub

		Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
			MyBase.OnMouseClick(e)
			If Me._labelEditActivation = BetterListViewLabelEditActivation.SingleClick AndAlso e.Button = MouseButtons.Left Then
				Dim hit As ListViewItem = Me.GetItemAt(e.X, e.Y)
				If hit IsNot Nothing AndAlso hit.Selected Then hit.BeginEdit()
			End If
		End Sub

		''' <summary>
		''' Draws the empty text over an empty list.
		''' </summary>
		Protected Overrides Sub WndProc(ByRef m As Message)
			MyBase.WndProc(m)
			Const WM_PAINT As Integer = &HF
			If m.Msg = WM_PAINT AndAlso MyBase.Items.Count = 0 AndAlso Me._emptyText IsNot Nothing AndAlso Not String.IsNullOrEmpty(Me._emptyText.Text) Then
				Using g As Graphics = Me.CreateGraphics()
					Dim top As Integer = If(Me.HeaderStyle = ColumnHeaderStyle.None OrElse MyBase.Columns.Count = 0, 0, Me.Font.Height + 8)
					Dim area As New Rectangle(0, top + 8, Me.ClientSize.Width, Me.ClientSize.Height - top - 8)
					Dim color As Color = If(Me._emptyText.Color.IsEmpty, SystemColors.GrayText, Me._emptyText.Color)
					TextRenderer.DrawText(g, Me._emptyText.Text, If(Me._emptyText.Font, Me.Font), area, color, TextFormatFlags.HorizontalCenter Or TextFormatFlags.Top Or TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix)
				End Using
			End If
		End Sub

	End Class

	''' <summary>
	''' The list control; For Each walks all its items, hidden ones included. Between BeginInit and
	''' EndInit (the designer setting it up) it does not repaint.
	''' </summary>
	Public Class BetterListView
		Inherits BetterListViewBase
		Implements IEnumerable(Of BetterListViewItem), System.ComponentModel.ISupportInitialize

		Public Sub New()
		End Sub

		Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
			Me.BeginUpdate()
		End Sub

		Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
			Me.EndUpdate()
		End Sub

		Public Function GetEnumerator() As IEnumerator(Of BetterListViewItem) Implements IEnumerable(Of BetterListViewItem).GetEnumerator
			Return Me.Items.GetEnumerator()
		End Function

		Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
			Return Me.GetEnumerator()
		End Function

	End Class

#End Region

End Namespace
