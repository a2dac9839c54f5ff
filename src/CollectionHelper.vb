Imports System.Collections.ObjectModel

''' <summary>
''' Helper functions over sequences and lists.
''' </summary>
Partial Friend NotInheritable Class CollectionHelper

	''' <summary>
	''' Only the Shared members are meant to be used.
	''' </summary>
	Private Sub New()
	End Sub

#Region "Copies"

	''' <summary>
	''' A new list with the items of the source.
	''' </summary>
	Public Shared Function CreateList(Of T)(ByVal source As IEnumerable(Of T)) As List(Of T)
		ArgumentGuard.c(source, StringTable.a(52021))
		Return New List(Of T)(source)
	End Function

	Public Shared Function q(Of T)(ByVal source As IEnumerable(Of T)) As List(Of T)
		Return CreateList(Of T)(source)
	End Function

	Public Shared Function ToList(Of T)(ByVal source As IEnumerable(Of T)) As List(Of T)
		Return CreateList(Of T)(source)
	End Function

	Public Shared Function s(Of T)(ByVal source As IEnumerable(Of T)) As IList(Of T)
		Return CreateList(Of T)(source)
	End Function

	''' <summary>
	''' A read-only list of the items of the source, read once.
	''' </summary>
	Public Shared Function ToReadOnlyList(Of TItem)(ByVal source As IEnumerable(Of TItem)) As IList(Of TItem)
		Return CreateList(Of TItem)(source).AsReadOnly()
	End Function

	Public Shared Function ToReadOnly(Of T)(ByVal source As IEnumerable(Of T)) As IEnumerable(Of T)
		Return CreateList(Of T)(source).AsReadOnly()
	End Function

	''' <summary>
	''' The items read once, so later walks do not run the source again.
	''' </summary>
	Public Shared Function Materialize(Of T)(ByVal source As IEnumerable(Of T)) As IEnumerable(Of T)
		Return ToReadOnlyList(Of T)(source)
	End Function

	Public Shared Function ToHashSet(Of T)(ByVal source As IEnumerable(Of T)) As HashSet(Of T)
		ArgumentGuard.c(source, StringTable.a(52021))
		Return New HashSet(Of T)(source)
	End Function

	Public Shared Function w(Of T)(ByVal source As IEnumerable(Of T)) As HashSet(Of T)
		Return ToHashSet(Of T)(source)
	End Function

	Public Shared Function ToSet(Of T)(ByVal source As IEnumerable(Of T)) As ISet(Of T)
		Return ToHashSet(Of T)(source)
	End Function

	''' <summary>
	''' Copies the items to the array from arrayIndex on.
	''' </summary>
	Public Shared Sub h(Of T)(ByVal source As IEnumerable(Of T), ByVal array As T(), ByVal arrayIndex As Integer)
		ArgumentGuard.c(source, StringTable.a(52021))
		ArgumentGuard.c(array, "array")
		Dim items As List(Of T) = CreateList(Of T)(source)
		CollectionUtilitiesBounds(array, arrayIndex, items.Count)
		items.CopyTo(array, arrayIndex)
	End Sub

	Public Shared Sub CopyToArray(Of T)(ByVal source As IEnumerable(Of T), ByVal array As T(), ByVal arrayIndex As Integer)
		h(Of T)(source, array, arrayIndex)
	End Sub

	Private Shared Sub CollectionUtilitiesBounds(ByVal array As Array, ByVal arrayIndex As Integer, ByVal count As Integer)
		If arrayIndex < 0 Then Throw New ArgumentOutOfRangeException("arrayIndex")
		If array.Length - arrayIndex < count Then Throw New ArgumentException("Array_Too_Small")
	End Sub

#End Region

#Region "Sequences"

	''' <summary>
	''' first followed by second; a Nothing first counts as empty.
	''' </summary>
	Public Shared Function ConcatWith(Of T)(ByVal first As IEnumerable(Of T), ByVal second As IEnumerable(Of T)) As IEnumerable(Of T)
		If first Is Nothing Then Return second
		Return first.Concat(second)
	End Function

	Public Shared Function Concatenate(Of T)(ByVal first As IEnumerable(Of T), ByVal second As IEnumerable(Of T)) As IEnumerable(Of T)
		Return ConcatWith(Of T)(first, second)
	End Function

	Public Shared Function i(Of T)(ByVal first As IEnumerable(Of T), ByVal second As IEnumerable(Of T)) As IEnumerable(Of T)
		Return ConcatWith(Of T)(first, second)
	End Function

	''' <summary>
	''' The item followed by the source.
	''' </summary>
	Public Shared Function PrependItem(Of T)(ByVal source As IEnumerable(Of T), ByVal item As T) As IEnumerable(Of T)
		Return New T() {item}.Concat(source)
	End Function

	''' <summary>
	''' The keys of the pairs.
	''' </summary>
	Public Shared Function SelectKeys(Of TKey, TValue)(ByVal pairs As IEnumerable(Of KeyValuePair(Of TKey, TValue))) As IEnumerable(Of TKey)
		Return pairs.Select(Function(pair As KeyValuePair(Of TKey, TValue)) pair.Key)
	End Function

	''' <summary>
	''' Folds the items with func; an empty source gives seed.
	''' </summary>
	Public Shared Function Aggregate(Of T)(ByVal source As IEnumerable(Of T), ByVal func As Func(Of T, T, T), ByVal seed As T) As T
		ArgumentGuard.c(source, StringTable.a(52021))
		If Not source.Any() Then Return seed
		Return source.Aggregate(func)
	End Function

	Public Shared Sub e(Of T)(ByVal source As IEnumerable(Of T), ByVal action As Action(Of T))
		ArgumentGuard.c(source, StringTable.a(52021))
		ArgumentGuard.c(action, StringTable.a(75006))
		For Each item As T In source
			action.Invoke(item)
		Next
	End Sub

	Public Shared Sub [Each](Of T)(ByVal source As IEnumerable(Of T), ByVal action As Action(Of T))
		e(Of T)(source, action)
	End Sub

	''' <summary>
	''' The index of the first item that matches, or -1.
	''' </summary>
	Public Shared Function FindIndex(Of T)(ByVal list As IList(Of T), ByVal predicate As Func(Of T, Boolean)) As Integer
		For index As Integer = 0 To list.Count - 1
			If predicate.Invoke(list(index)) Then Return index
		Next
		Return -1
	End Function

	Public Shared Function HasCount(Of T)(ByVal source As IEnumerable(Of T), ByVal count As Long) As Boolean
		Return source IsNot Nothing AndAlso source.LongCount() = count
	End Function

	Public Shared Function IsNullOrEmpty(Of T)(ByVal source As IEnumerable(Of T)) As Boolean
		Return source Is Nothing OrElse Not source.Any()
	End Function

	Public Shared Function o(Of T)(ByVal source As IEnumerable(Of T)) As Boolean
		Return IsNullOrEmpty(Of T)(source)
	End Function

	Public Shared Function p(Of T)(ByVal source As IEnumerable(Of T)) As Boolean
		Return IsNullOrEmpty(Of T)(source)
	End Function

	''' <summary>
	''' One predicate over all given ones: it returns stopValue as soon as one of them does, and
	''' emptyValue when none does. With True and False this is the And of the predicates.
	''' </summary>
	Public Shared Function CombinePredicates(Of T)(ByVal predicates As IEnumerable(Of Func(Of T, Boolean)), ByVal emptyValue As Boolean, ByVal stopValue As Boolean) As Func(Of T, Boolean)
		Dim list As List(Of Func(Of T, Boolean)) = CreateList(Of Func(Of T, Boolean))(predicates)
		Return Function(item As T)
				   For Each predicate As Func(Of T, Boolean) In list
					   If predicate.Invoke(item) = stopValue Then Return stopValue
				   Next
				   Return emptyValue
			   End Function
	End Function

#End Region

End Class
