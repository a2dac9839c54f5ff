''' <summary>
''' Says whether a change travels on in the same direction (Forward) or turns back.
''' </summary>
Friend Enum ChangeKind
	Forward = 0
	Backward = 1
End Enum

''' <summary>
''' An aggregated value of a tree node that can be added to another of its kind.
''' </summary>
Friend Interface IAggregate
	ReadOnly Property IsEmpty As Boolean
	Function Add(ByVal other As IAggregate) As IAggregate
End Interface

''' <summary>
''' A summary of what a change did to a node, which can be combined with a later one.
''' </summary>
Friend Interface IChangeDelta
	ReadOnly Property IsEmpty As Boolean
	Function Combine(ByVal other As IChangeDelta) As IChangeDelta
End Interface

''' <summary>
''' A tree node that takes aggregated changes and gives the changes its own insertion, removal or
''' new value causes.
''' </summary>
Friend Interface ISummaryNode
	Function ApplyDelta(ByVal aggregate As IAggregate, ByVal kind As ChangeKind) As Tuple(Of ISummaryNode, IAggregate, IChangeDelta)
	Function Negated() As Tuple(Of ChangePair(Of IAggregate), IChangeDelta)
	Function Incremented() As Tuple(Of ChangePair(Of IAggregate), IChangeDelta)
	Function SetTo(ByVal other As ISummaryNode) As Tuple(Of ISummaryNode, ChangePair(Of IAggregate), IChangeDelta)
End Interface

''' <summary>
''' A tree node that reports its own changes through c.
''' </summary>
Friend Interface INotifyingNode
	Event c As NodeHandler(Of IAggregate)
End Interface

''' <summary>
''' The operations that carry changes of items through a tree: an item takes an aggregated value,
''' and each operation also returns a summary of what changed.
''' </summary>
Friend Interface ITripleOps(Of TItem, TAggregate, TDelta)
	Function ApplyChange(ByVal item As TItem, ByVal value As TAggregate, ByVal kind As ChangeKind) As Tuple(Of TItem, TAggregate, TDelta)
	Function GetInverse(ByVal item As TItem) As Tuple(Of ChangePair(Of TAggregate), TDelta)
	Function GetForward(ByVal item As TItem) As Tuple(Of ChangePair(Of TAggregate), TDelta)
	Function GetBetween(ByVal source As TItem, ByVal target As TItem) As Tuple(Of TItem, ChangePair(Of TAggregate), TDelta)
	Function IsEmptyValue(ByVal value As TAggregate) As Boolean
	Function IsEmptySummary(ByVal summary As TDelta) As Boolean
	Function CombineValues(ByVal first As TAggregate, ByVal second As TAggregate) As TAggregate
	Function CombineSummaries(ByVal first As TDelta, ByVal second As TDelta) As TDelta
End Interface

''' <summary>
''' Triple operations that can also listen to the nodes' own changes.
''' </summary>
Friend Interface TripleBinderBase(Of TNode, TAggregate, TDelta)
	Inherits ITripleOps(Of TNode, TAggregate, TDelta)
	Sub AddListener(ByVal node As TNode, ByVal handler As NodeHandler(Of TAggregate))
	Sub RemoveListener(ByVal node As TNode, ByVal handler As NodeHandler(Of TAggregate))
	Shadows Function IsEmptySummary(ByVal summary As TDelta) As Boolean
End Interface
