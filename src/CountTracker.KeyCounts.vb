Partial Friend MustInherit Class CountTracker(Of TKey)

	''' <summary>
	''' The count of the key; a key without rows counts 0.
	''' </summary>
	Default Public MustOverride ReadOnly Property Count(ByVal key As TKey) As Integer Implements IKeyedObservable(Of TKey).Count

	''' <summary>
	''' The keys that have a count.
	''' </summary>
	Public MustOverride ReadOnly Property Keys As ICollection(Of TKey) Implements IKeyedObservable(Of TKey).Keys

End Class
