Partial Friend NotInheritable Class DictionaryCounter

	''' <summary>
	''' The dictionary of boxed keys seen with plain keys.
	''' </summary>
	Public Shared Function UnboxKeys(Of TKey, TValue)(ByVal dictionary As IDictionary(Of ReferenceBox(Of TKey), TValue)) As IDictionary(Of TKey, TValue)
		Return New KeyConvertingDictionary(Of ReferenceBox(Of TKey), TKey, TValue)(dictionary, Function(box As ReferenceBox(Of TKey)) box.Value, Function(key As TKey) ReferenceBoxFactory.Create(Of TKey)(key))
	End Function

End Class
