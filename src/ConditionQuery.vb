''' <summary>
''' The rows a condition gives.
''' </summary>
Friend Interface IConditionResult(Of T)
	Inherits IEnumerable(Of T)
End Interface

''' <summary>
''' The rows of Source grouped by a key, for example by the outcome True, False or Nothing of a
''' condition.
''' </summary>
Friend Interface ConditionQuery(Of TKey, T, TGroup As IEnumerable(Of T))
	Inherits IDictionary(Of TKey, TGroup)
	ReadOnly Property Source As TGroup
End Interface
