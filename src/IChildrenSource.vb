''' <summary>
''' The order in which a tree walk gives its nodes. a is the order used for walking whole subtrees.
''' </summary>
Friend Enum TraversalOrder
	DepthFirst = 0
	BreadthFirst = 1
	Postorder = 2
	a = DepthFirst
End Enum

''' <summary>
''' A tree given by its root nodes and the children of each node.
''' </summary>
Friend Interface IChildrenSource(Of T)
	Default ReadOnly Property Item(ByVal parent As T) As IEnumerable(Of T)
	ReadOnly Property RootNodes As IEnumerable(Of T)
End Interface

''' <summary>
''' Gives the key of a row.
''' </summary>
Friend Interface IRowKeyMapper(Of TKey, TRow)
	Function GetID(ByVal row As TRow) As TKey
End Interface
