''' <summary>
''' Keeps counts per key in a dictionary. A key whose count reaches 0 is removed, and a missing key
''' counts as 0.
''' </summary>
Partial Friend NotInheritable Class DictionaryCounter

	Private Sub New()
	End Sub

	''' <summary>
	''' A read-only view of the dictionary.
	''' </summary>
	Public Shared Function AsReadOnly(Of TKey, TValue)(ByVal dictionary As IDictionary(Of TKey, TValue)) As IDictionary(Of TKey, TValue)
		Return New ReadOnlyDictionary(Of TKey, TValue)(dictionary)
	End Function

	''' <summary>
	''' Adds every count of changes to the counts. With no changes the counts are not touched, so
	''' they may then be Nothing.
	''' </summary>
	Public Shared Sub AddCounts(Of TKey)(ByVal counts As IDictionary(Of TKey, Integer), ByVal changes As IEnumerable(Of KeyValuePair(Of TKey, Integer)))
		ArgumentGuard.c(changes, StringTable.a(75006))
		For Each change As KeyValuePair(Of TKey, Integer) In changes
			AddCount(counts, change.Key, change.Value)
		Next
	End Sub

	''' <summary>
	''' Adds amount to the count of key.
	''' </summary>
	Public Shared Sub AddCount(Of TKey)(ByVal counts As IDictionary(Of TKey, Integer), ByVal key As TKey, ByVal amount As Integer)
		ArgumentGuard.c(counts, StringTable.a(296665))
		Dim count As Integer = 0
		counts.TryGetValue(key, count)
		count += amount
		If count = 0 Then
			counts.Remove(key)
		Else
			counts(key) = count
		End If
	End Sub

	''' <summary>
	''' Takes amount from the count of key; the count may go below 0.
	''' </summary>
	Public Shared Sub SubtractCount(Of TKey)(ByVal counts As IDictionary(Of TKey, Integer), ByVal key As TKey, ByVal amount As Integer)
		AddCount(counts, key, -amount)
	End Sub

	''' <summary>
	''' True when the count of key is above value.
	''' </summary>
	Public Shared Function CountAbove(Of TKey)(ByVal counts As IDictionary(Of TKey, Integer), ByVal key As TKey, ByVal value As Integer) As Boolean
		Return GetCount(counts, key) > value
	End Function

	''' <summary>
	''' True when the count of key is below value.
	''' </summary>
	Public Shared Function CountBelow(Of TKey)(ByVal counts As IDictionary(Of TKey, Integer), ByVal key As TKey, ByVal value As Integer) As Boolean
		Return GetCount(counts, key) < value
	End Function

	''' <summary>
	''' True when the count of key equals value.
	''' </summary>
	Public Shared Function CountEquals(Of TKey)(ByVal counts As IDictionary(Of TKey, Integer), ByVal key As TKey, ByVal value As Integer) As Boolean
		Return GetCount(counts, key) = value
	End Function

	Private Shared Function GetCount(Of TKey)(ByVal counts As IDictionary(Of TKey, Integer), ByVal key As TKey) As Integer
		ArgumentGuard.c(counts, StringTable.a(296665))
		Dim count As Integer = 0
		counts.TryGetValue(key, count)
		Return count
	End Function

End Class
