Partial Friend MustInherit Class GroupedDictionaryBase(Of e, f, ak As IEnumerable(Of f))

	''' <summary>
	''' All rows the groups were taken from.
	''' </summary>
	Public MustOverride ReadOnly Property Source As ak Implements ConditionQuery(Of e, f, ak).Source

End Class
