''' <summary>
''' A sum with a count per key; b reports the changed keys.
''' </summary>
Friend Interface ChangeNotifier(Of TKey)
	Inherits ISumObservable
	Default ReadOnly Property Count(ByVal key As TKey) As Integer
	ReadOnly Property Keys As ICollection(Of TKey)
	Event b As ChangeHandler(Of TKey)
End Interface

''' <summary>
''' Per-key counts that own resources.
''' </summary>
Friend Interface IKeyedObservable(Of TKey)
	Inherits ChangeNotifier(Of TKey), ICounter
End Interface

''' <summary>
''' Per-key counts that also give the count of the node itself, without its descendants.
''' </summary>
Friend Interface INodeCounter(Of TKey)
	Inherits ChangeNotifier(Of TKey)
	ReadOnly Property NodeCount(ByVal key As TKey) As Integer
End Interface

''' <summary>
''' Node counts that own resources.
''' </summary>
Friend Interface INodeObservable(Of TKey)
	Inherits INodeCounter(Of TKey), IKeyedObservable(Of TKey)
End Interface

''' <summary>
''' An index of node counts.
''' </summary>
Friend Interface ICountIndex(Of TKey)
	Inherits INodeObservable(Of TKey)
End Interface
