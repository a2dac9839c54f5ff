' Declares two collection contracts. The first adds bulk add and remove of untyped item sequences
' to the generic and non-generic collection interfaces. The second builds on it with list
' operations over a span (index and count), a set of indices or a set of items: retrieval,
' insertion, removal and sorting with or without a comparer.
Imports System.Runtime.InteropServices

Namespace ComponentOwl.BetterTreeView.Collections
	Friend Interface IExtendedCollection(Of TItem)
		Inherits ICollection, IEnumerable, IEnumerable(Of TItem), ICollection(Of TItem)

		Sub AddRange(items As IEnumerable)
		Sub RemoveRange(items As IEnumerable)
	End Interface

	Friend Interface IExtendedList(Of TItem)
		Inherits ICollection, IList(Of TItem), IList, IEnumerable, IEnumerable(Of TItem), ICollection(Of TItem), IExtendedCollection(Of TItem)

		Function GetRange(index As Integer, count As Integer) As List(Of TItem)
		Function GetRange(indices As IEnumerable(Of Integer)) As List(Of TItem)
		Sub InsertRange(index As Integer, items As IEnumerable)
		Overloads Sub RemoveRange(index As Integer, count As Integer)
		Overloads Sub RemoveRange(indices As IEnumerable(Of Integer))
		Sub Sort()
		Sub Sort(comparer As IComparer(Of TItem))
		Sub SortRange(index As Integer, count As Integer)
		Sub SortRange(index As Integer, count As Integer, comparer As IComparer(Of TItem))
		Sub SortRange(indices As IEnumerable(Of Integer))
		Sub SortRange(indices As IEnumerable(Of Integer), comparer As IComparer(Of TItem))
		Sub SortRange(items As IEnumerable)
		Sub SortRange(items As IEnumerable, comparer As IComparer(Of TItem))
		''' <summary>
		''' Reports success as the return value and passes the found element back through the Out
		''' parameter.
		''' </summary>
		Function TryGetItem(index As Integer, <Out> ByRef item As TItem) As Boolean
	End Interface
End Namespace
