Imports ComponentOwl.BetterListView

''' <summary>
''' The list view of the program's lists (attachments, tasks to export, list values, option
''' pages). Each item's tag names what it stands for (a Guid, a <see cref="BarItemTag"/> or an
''' object with a Guid property); <see cref="d"/> reads that id and <see cref="r"/> selects the
''' item with an id. <see cref="ItemComparer"/> sets the order of the items.
''' </summary>
Friend Class AttachmentListView
	Inherits BetterListView

	Private _itemComparer As Object

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' The comparer that orders the items: an IComparer of list items, or an
	''' IComparer(Of BetterListViewItem). Nothing leaves the items in the order added.
	''' </summary>
	Public Property ItemComparer As Object
		Get
			Return Me._itemComparer
		End Get
		Set(ByVal value As Object)
			Me._itemComparer = value
			If value Is Nothing Then
				Me.ListViewItemSorter = Nothing
			ElseIf TypeOf value Is IComparer Then
				Me.ListViewItemSorter = DirectCast(value, IComparer)
			ElseIf TypeOf value Is IComparer(Of BetterListViewItem) Then
				Me.ListViewItemSorter = New ItemComparerAdapter(DirectCast(value, IComparer(Of BetterListViewItem)))
			Else
				Throw New ArgumentException(Nothing, NameOf(value))
			End If
		End Set
	End Property

	''' <summary>The id an item stands for; Guid.Empty when its tag names none.</summary>
	Public Shared Function d(ByVal item As BetterListViewItem) As Guid
		If item Is Nothing Then Return Guid.Empty
		Return GetId(item.Tag).GetValueOrDefault()
	End Function

	''' <summary>Selects the item that stands for the id, focuses it and scrolls it into view.</summary>
	Public Sub r(ByVal id As Guid)
		For Each item As BetterListViewItem In Me.Items
			If GetId(item.Tag) = id Then
				Me.SelectedItems.Clear()
				item.Selected = True
				item.Focused = True
				If item.ListView Is Me Then item.EnsureVisible()
				Return
			End If
		Next
	End Sub

	''' <summary>Reads the id a tag names: a Guid, a BarItemTag's id, or the tag's Guid property.</summary>
	Private Shared Function GetId(ByVal tag As Object) As Guid?
		If tag Is Nothing Then Return Nothing
		If TypeOf tag Is Guid Then Return DirectCast(tag, Guid)
		If TypeOf tag Is BarItemTag Then Return DirectCast(tag, BarItemTag).Id
		Dim prop As Reflection.PropertyInfo = tag.GetType().GetProperty("Guid")
		If prop IsNot Nothing Then
			Dim value As Object = prop.GetValue(tag, Nothing)
			If TypeOf value Is Guid Then Return DirectCast(value, Guid)
		End If
		Return Nothing
	End Function

	''' <summary>Orders list items with a comparer of BetterListView items.</summary>
	Private NotInheritable Class ItemComparerAdapter
		Implements IComparer

		Private ReadOnly _inner As IComparer(Of BetterListViewItem)

		Public Sub New(ByVal inner As IComparer(Of BetterListViewItem))
			Me._inner = inner
		End Sub

		Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
			Return Me._inner.Compare(TryCast(x, BetterListViewItem), TryCast(y, BetterListViewItem))
		End Function

	End Class

End Class
