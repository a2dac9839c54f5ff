''' <summary>
''' The comparisons a column can answer from its search index. The letters come in opposite pairs:
''' a and b, c and f, d and e, g and h.
''' </summary>
Friend Enum SearchConditionKind
	a = 0
	b = 1
	c = 2
	d = 3
	e = 4
	f = 5
	g = 6
	h = 7
	''' <summary>The value equals the given one.</summary>
	Equal = a
	''' <summary>The value differs from the given one.</summary>
	NotEqual = b
	''' <summary>The value is less than the given one.</summary>
	LessThan = c
	''' <summary>The value is greater than the given one.</summary>
	GreaterThan = d
	''' <summary>The value is less than or equal to the given one.</summary>
	LessOrEqual = e
	''' <summary>The value is greater than or equal to the given one.</summary>
	GreaterOrEqual = f
	''' <summary>The value is empty.</summary>
	IsNull = g
	''' <summary>The value is not empty.</summary>
	IsNotNull = h
End Enum
