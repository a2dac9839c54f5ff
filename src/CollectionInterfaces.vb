''' <summary>
''' A list with checks of its own on what it accepts.
''' </summary>
Friend Interface IListEx(Of T)
	Inherits IList(Of T)
End Interface

''' <summary>
''' A sequence that can be read into a list in its own order.
''' </summary>
Friend Interface IOrderedSequence(Of T)
	Inherits IEnumerable(Of T)
	Function ToList() As List(Of T)
End Interface

''' <summary>
''' The kind of container behind an IContainerAdapter.
''' </summary>
Friend Enum ContainerKind
	Queue = 0
	Stack = 1
End Enum

''' <summary>
''' One interface over a queue or a stack.
''' </summary>
Friend Interface IContainerAdapter(Of T)
	ReadOnly Property Type As ContainerKind
	ReadOnly Property Peek As T
	Sub AddItem(ByVal item As T)
	Function TakeItem() As T
	Sub Clear()
	Function Contains(ByVal item As T) As Boolean
End Interface

''' <summary>
''' The state of an enumerator.
''' </summary>
Friend Enum EnumeratorState
	Initial = 0
	Positioned = 1
	Finished = 2
	Disposed = 3
End Enum

''' <summary>
''' Something that subscribes rows and returns the subscription.
''' </summary>
Friend Interface ISubscriptionTarget(Of TKey, TRow)
	Function Add(ByVal range As IEnumerable(Of TRow)) As IDisposable
End Interface

''' <summary>
''' A set of subscription targets that is a target itself.
''' </summary>
Friend Interface ISubscriptionTargetSet(Of TKey, TRow)
	Inherits ISubscriptionTarget(Of TKey, TRow)
End Interface

''' <summary>
''' Something that takes notifications of values.
''' </summary>
Friend Interface INotifier(Of T)
	Sub Notify(ByVal value As T)
End Interface

''' <summary>
''' A read-only value.
''' </summary>
Friend Interface IValueSource(Of T)
	ReadOnly Property Value As T
End Interface
