''' <summary>
''' A grouped query with the rows of every group passed through the selector and put in order:
''' by the source comparer before selecting when one is given, otherwise by the result comparer
''' (or the default order of TResult) after selecting.
''' </summary>
Friend Class OrderedSequence(Of TKey, TSource, TResult)
	Inherits DictionaryWrapper(Of TKey, IConditionResult(Of TSource), TResult, IConditionResult(Of TResult))

	Private ReadOnly _query As ConditionQuery(Of TKey, TSource, IConditionResult(Of TSource))
	Private ReadOnly _selector As Func(Of TSource, TResult)
	Private ReadOnly _sourceComparer As IComparer(Of TSource)
	Private ReadOnly _resultComparer As IComparer(Of TResult)

	Public Sub New(ByVal query As ConditionQuery(Of TKey, TSource, IConditionResult(Of TSource)), ByVal selector As Func(Of TSource, TResult), ByVal sourceComparer As IComparer(Of TSource), ByVal resultComparer As IComparer(Of TResult))
		MyBase.New(query)
		ArgumentGuard.c(selector, StringTable.a(128661))
		Me._query = query
		Me._selector = selector
		Me._sourceComparer = sourceComparer
		Me._resultComparer = resultComparer
	End Sub

	Protected Overrides ReadOnly Property RoItem(ByVal key As TKey) As IConditionResult(Of TResult)
		Get
			Return Me.Order(Me._query(key))
		End Get
	End Property

	Public Overrides Function TryGetValue(ByVal key As TKey, ByRef value As IConditionResult(Of TResult)) As Boolean
		If Not Me._query.ContainsKey(key) Then Return False
		value = Me.RoItem(key)
		Return True
	End Function

	Public Overrides ReadOnly Property Source As IConditionResult(Of TResult)
		Get
			Return Me.Order(Me._query.Source)
		End Get
	End Property

	''' <summary>
	''' The rows are read and sorted on each walk of the result.
	''' </summary>
	Private Function Order(ByVal rows As IEnumerable(Of TSource)) As IConditionResult(Of TResult)
		If Me._sourceComparer IsNot Nothing Then
			Return New OrderedResult(Function() rows.OrderBy(Function(row As TSource) row, Me._sourceComparer).Select(Me._selector))
		End If
		Dim comparer As IComparer(Of TResult) = If(Me._resultComparer, System.Collections.Generic.Comparer(Of TResult).Default)
		Return New OrderedResult(Function() rows.Select(Me._selector).OrderBy(Function(result As TResult) result, comparer))
	End Function

	Private NotInheritable Class OrderedResult
		Implements IConditionResult(Of TResult)

		Private ReadOnly _rows As Func(Of IEnumerable(Of TResult))

		Public Sub New(ByVal rows As Func(Of IEnumerable(Of TResult)))
			Me._rows = rows
		End Sub

		Public Function GetEnumerator() As IEnumerator(Of TResult) Implements IEnumerable(Of TResult).GetEnumerator
			Return Me._rows.Invoke().GetEnumerator()
		End Function

		Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
			Return Me.GetEnumerator()
		End Function

	End Class

End Class
