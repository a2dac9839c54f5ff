''' <summary>
''' Passes every member of a dictionary through to the wrapped one; subclasses may override the
''' writing members.
''' </summary>
Friend MustInherit Class DictionaryWrapperBase(Of TKey, TValue)
	Implements IDictionary(Of TKey, TValue)

	''' <summary>
	''' Protected so that subclasses can read and write the wrapped dictionary directly, without
	''' going through the overridable members below.
	''' </summary>
	Protected ReadOnly _dictionary As IDictionary(Of TKey, TValue)

	''' <summary>
	''' With copy True a copy of the dictionary is wrapped, otherwise the dictionary itself, so its
	''' later changes show through.
	''' </summary>
	Protected Sub New(ByVal dictionary As IDictionary(Of TKey, TValue), ByVal copy As Boolean)
		ArgumentGuard.NotNull(dictionary, StringTable.GetString(313668))
		If copy Then
			' A copy built this way uses the default equality comparer of TKey, not the source's
			' comparer. It is always writable, so IsReadOnly then reports False even when the
			' source was read-only.
			Me._dictionary = New Dictionary(Of TKey, TValue)(dictionary)
		Else
			Me._dictionary = dictionary
		End If
	End Sub

	''' <summary>
	''' The getter reads straight through, so a missing key fails just as it does on the wrapped
	''' dictionary; TryGetValue is the lookup that does not throw. The setter is one of the writing
	''' members a subclass may override.
	''' </summary>
	Default Public Overridable Property Item(ByVal key As TKey) As TValue Implements IDictionary(Of TKey, TValue).Item
		Get
			Return Me._dictionary(key)
		End Get
		Set(ByVal value As TValue)
			Me._dictionary(key) = value
		End Set
	End Property

	''' <summary>
	''' A subclass that refuses writes should override this as well, or it keeps reporting the
	''' wrapped dictionary's answer.
	''' </summary>
	Public Overridable ReadOnly Property IsReadOnly As Boolean Implements ICollection(Of KeyValuePair(Of TKey, TValue)).IsReadOnly
		Get
			Return Me._dictionary.IsReadOnly
		End Get
	End Property

	Public ReadOnly Property Count As Integer Implements ICollection(Of KeyValuePair(Of TKey, TValue)).Count
		Get
			Return Me._dictionary.Count
		End Get
	End Property

	''' <summary>
	''' Keys and Values hand out the wrapped dictionary's own collections, so they bypass any
	''' overridden writing member.
	''' </summary>
	Public ReadOnly Property Keys As ICollection(Of TKey) Implements IDictionary(Of TKey, TValue).Keys
		Get
			Return Me._dictionary.Keys
		End Get
	End Property

	Public ReadOnly Property Values As ICollection(Of TValue) Implements IDictionary(Of TKey, TValue).Values
		Get
			Return Me._dictionary.Values
		End Get
	End Property

	''' <summary>
	''' Add, Clear, Remove and the indexer setter are the only overridable writers; the reading
	''' members below are fixed pass-throughs.
	''' </summary>
	Public Overridable Sub Add(ByVal key As TKey, ByVal value As TValue) Implements IDictionary(Of TKey, TValue).Add
		Me._dictionary.Add(key, value)
	End Sub

	Public Overridable Sub Clear() Implements ICollection(Of KeyValuePair(Of TKey, TValue)).Clear
		Me._dictionary.Clear()
	End Sub

	Public Overridable Function Remove(ByVal key As TKey) As Boolean Implements IDictionary(Of TKey, TValue).Remove
		Return Me._dictionary.Remove(key)
	End Function

	Public Function ContainsKey(ByVal key As TKey) As Boolean Implements IDictionary(Of TKey, TValue).ContainsKey
		Return Me._dictionary.ContainsKey(key)
	End Function

	Public Function TryGetValue(ByVal key As TKey, ByRef value As TValue) As Boolean Implements IDictionary(Of TKey, TValue).TryGetValue
		Return Me._dictionary.TryGetValue(key, value)
	End Function

	Public Function Contains(ByVal item As KeyValuePair(Of TKey, TValue)) As Boolean Implements ICollection(Of KeyValuePair(Of TKey, TValue)).Contains
		Return Me._dictionary.Contains(item)
	End Function

	Public Sub CopyTo(ByVal array As KeyValuePair(Of TKey, TValue)(), ByVal arrayIndex As Integer) Implements ICollection(Of KeyValuePair(Of TKey, TValue)).CopyTo
		Me._dictionary.CopyTo(array, arrayIndex)
	End Sub

	''' <summary>
	''' Goes through the overridable Add, so a read-only subclass refuses it too.
	''' </summary>
	Private Sub AddPair(ByVal item As KeyValuePair(Of TKey, TValue)) Implements ICollection(Of KeyValuePair(Of TKey, TValue)).Add
		Me.Add(item.Key, item.Value)
	End Sub

	''' <summary>
	''' Removes the pair only when the value matches too, through the overridable Remove.
	''' </summary>
	Private Function RemovePair(ByVal item As KeyValuePair(Of TKey, TValue)) As Boolean Implements ICollection(Of KeyValuePair(Of TKey, TValue)).Remove
		' The wrapped Contains checks the value as well as the key. With {a: 1}, removing (a, 2)
		' returns False and keeps a, while removing (a, 1) goes on to Remove(a).
		If Not Me._dictionary.Contains(item) Then Return False
		Return Me.Remove(item.Key)
	End Function

	Public Function GetEnumerator() As IEnumerator(Of KeyValuePair(Of TKey, TValue)) Implements IEnumerable(Of KeyValuePair(Of TKey, TValue)).GetEnumerator
		Return Me._dictionary.GetEnumerator()
	End Function

	''' <summary>
	''' The non-generic enumerator is the generic one, so both walk the same pairs in the same
	''' order.
	''' </summary>
	Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.GetEnumerator()
	End Function

End Class
