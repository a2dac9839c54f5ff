''' <summary>
''' Rows of a table that report their changes through s and can be suspended.
''' </summary>
Friend Interface IObservableTable(Of TKey, TRow)
	Inherits ISuspendable2, IEnumerable(Of TRow)
	ReadOnly Property Comparer As IComparer(Of TRow)
	Event s As RowsChangedHandler(Of TKey, TRow)
End Interface

''' <summary>
''' A table whose notifications can be held back by the caller.
''' </summary>
Friend Interface ISuspendableTable(Of TKey, TRow)
	Function BeginSuspendDisposable() As IDisposable
	Sub EndSuspendDisposable()
End Interface

''' <summary>
''' A row table whose notifications can be held back by the caller.
''' </summary>
Friend Interface ISuspendableRowTable(Of TKey, TRow)
	Function BeginSuspendDisposable() As IDisposable
	Sub EndSuspendDisposable()
End Interface

''' <summary>
''' A table that gives the tree node of each row.
''' </summary>
Friend Interface INodeTable(Of TKey, TRow, TNode)
	Default ReadOnly Property Node(ByVal pk As TKey) As TNode
End Interface
