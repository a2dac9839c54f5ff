''' <summary>
''' The items of a list in priority order: smallest first by the comparer, or largest first when
''' descending. Items of equal priority keep their order in the list.
''' </summary>
Friend Class PriorityHeap(Of T)
	Implements ColumnSet(Of T)

	Private ReadOnly _items As List(Of T)

	Public Sub New(ByVal list As IList(Of T), ByVal descending As Boolean, ByVal comparer As IComparer(Of T))
		ArgumentGuard.c(list, StringTable.a(11759))
		If comparer Is Nothing Then comparer = System.Collections.Generic.Comparer(Of T).Default
		Dim order As Func(Of T, T, Integer) = Function(x As T, y As T) comparer.Compare(x, y)
		If descending Then order = Function(x As T, y As T) comparer.Compare(y, x)
		' OrderBy is a stable sort, which List.Sort is not.
		Me._items = list.OrderBy(Function(item As T) item, New DelegateComparer(order)).ToList()
	End Sub

	Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
		Return Me._items.GetEnumerator()
	End Function

	Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.GetEnumerator()
	End Function

	Private NotInheritable Class DelegateComparer
		Implements IComparer(Of T)

		Private ReadOnly _order As Func(Of T, T, Integer)

		Public Sub New(ByVal order As Func(Of T, T, Integer))
			Me._order = order
		End Sub

		Public Function Compare(ByVal x As T, ByVal y As T) As Integer Implements IComparer(Of T).Compare
			Return Me._order.Invoke(x, y)
		End Function

	End Class

End Class

''' <summary>
''' Items given in priority order, such as a PriorityHeap.
''' </summary>
Friend Interface ColumnSet(Of T)
	Inherits IEnumerable(Of T)
End Interface
