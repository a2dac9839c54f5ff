Partial Friend NotInheritable Class CollectionHelper

#Region "Ordered sequences"

	''' <summary>
	''' A read-only view of the source that hides its type.
	''' </summary>
	Public Shared Function AsReadOnlyView(Of T)(ByVal source As IEnumerable(Of T)) As IEnumerable(Of T)
		Return New WrappedEnumerable(Of T)(source, False)
	End Function

	''' <summary>
	''' The source read through OrderedEnumerable: onEnter and onExit bracket each walk, and it is
	''' streamed when streamed is True, read as a whole otherwise.
	''' </summary>
	Public Shared Function From(Of T)(ByVal source As IEnumerable(Of T), ByVal onEnter As Action, ByVal onExit As Action, ByVal sorted As Boolean, ByVal comparer As IComparer(Of T), ByVal distinct As Boolean, ByVal equalityComparer As IEqualityComparer(Of T), ByVal streamed As Boolean) As IEnumerable(Of T)
		Return New OrderedEnumerable(Of T)(source, If(streamed, 1, 0), onEnter, onExit, sorted, comparer, distinct, equalityComparer)
	End Function

	''' <summary>
	''' The source, optionally sorted by the comparer and without duplicates.
	''' </summary>
	Public Shared Function Ordered(Of T)(ByVal source As IEnumerable(Of T), ByVal sorted As Boolean, ByVal distinct As Boolean, ByVal comparer As IComparer(Of T)) As IEnumerable(Of T)
		Return New OrderedEnumerable(Of T)(source, 0, Nothing, Nothing, sorted, comparer, distinct, Nothing)
	End Function

	''' <summary>
	''' The items as a priority heap in the comparer's order.
	''' </summary>
	Public Shared Function ToPriorityHeap(Of T)(ByVal source As IEnumerable(Of T), ByVal descending As Boolean, ByVal comparer As IComparer(Of T)) As PriorityHeap(Of T)
		Return New PriorityHeap(Of T)(CreateList(Of T)(source), descending, comparer)
	End Function

#End Region

End Class
