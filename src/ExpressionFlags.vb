''' <summary>
''' Which rows around a row a tree walk or a condition takes in: the row itself, its parent or all
''' its ancestors, its children or all its descendants. The letters are the names other classes
''' use for the same bits.
''' </summary>
<Flags()>
Friend Enum ExpressionFlags
	None = 0
	Parent = 1
	Ancestors = 2
	Self = 4
	Children = 8
	Descendants = 16
	AncestorMask = Parent Or Ancestors
	DescendantMask = Children Or Descendants
	a = Ancestors
	b = Parent
	c = Self
	d = Children
	e = Descendants
	''' <summary>The row and its whole subtree.</summary>
	h = Self Or Descendants
End Enum

''' <summary>
''' What an evaluation state evaluates; None turns it off.
''' </summary>
Friend Enum ExpressionKind
	None = 0
	Condition = 1
End Enum

''' <summary>
''' When an evaluation state evaluates: Immediate leaves nothing to evaluate later.
''' </summary>
Friend Enum ExpressionMode
	Immediate = 0
	Deferred = 1
End Enum
