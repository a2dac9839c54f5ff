''' <summary>
''' A grouped query with every row of every group passed through the selector. Groups and Source
''' are read from the query on each use.
''' </summary>
Friend Class SelectSequence(Of TKey, TSource, TResult)
	Inherits DictionaryWrapper(Of TKey, IEnumerable(Of TSource), TResult, IEnumerable(Of TResult))

	Private ReadOnly _query As ConditionQuery(Of TKey, TSource, IEnumerable(Of TSource))
	Private ReadOnly _selector As Func(Of TSource, TResult)

	Public Sub New(ByVal query As ConditionQuery(Of TKey, TSource, IEnumerable(Of TSource)), ByVal selector As Func(Of TSource, TResult))
		MyBase.New(query)
		ArgumentGuard.c(selector, StringTable.a(128661))
		Me._query = query
		Me._selector = selector
	End Sub

	Protected Overrides ReadOnly Property RoItem(ByVal key As TKey) As IEnumerable(Of TResult)
		Get
			Return Me._query(key).Select(Me._selector)
		End Get
	End Property

	Public Overrides Function TryGetValue(ByVal key As TKey, ByRef value As IEnumerable(Of TResult)) As Boolean
		If Not Me._query.ContainsKey(key) Then Return False
		value = Me.RoItem(key)
		Return True
	End Function

	Public Overrides ReadOnly Property Source As IEnumerable(Of TResult)
		Get
			Return Me._query.Source.Select(Me._selector)
		End Get
	End Property

End Class
