''' <summary>
''' Walks the keys of a mapping (an IMapping of any data type) together with their values.
''' </summary>
Friend NotInheritable Class Relations

	Private Sub New()
	End Sub

	''' <summary>
	''' The keys the flags select around key, as TreeTraversal.Walk gives them, each with its value.
	''' </summary>
	Public Shared Function Walk(Of TKey, TValue)(ByVal mapping As Object, ByVal key As TKey, ByVal flags As ExpressionFlags, ByVal order As TraversalOrder) As IEnumerable(Of KeyValuePair(Of TKey, TValue))
		ArgumentGuard.c(mapping, StringTable.Get(583))
		Return TreeTraversal.Walk(New MappingChildren(Of TKey)(mapping), key, flags, order).Select(Function(node As TKey) New KeyValuePair(Of TKey, TValue)(node, CType(mapping(node), TValue)))
	End Function

	''' <summary>
	''' The key, its parent, grandparent and so on while they are in the mapping, each with its
	''' value. A key that is not in the mapping gives nothing.
	''' </summary>
	Public Shared Function PathToRoot(Of TKey, TValue)(ByVal mapping As Object, ByVal key As TKey) As IEnumerable(Of KeyValuePair(Of TKey, TValue))
		ArgumentGuard.c(mapping, StringTable.Get(583))
		Dim result As New List(Of KeyValuePair(Of TKey, TValue))()
		Dim current As TKey = key
		While CBool(mapping.ContainsKey(current))
			result.Add(New KeyValuePair(Of TKey, TValue)(current, CType(mapping(current), TValue)))
			If Not CBool(mapping.HasParent(current)) Then Exit While
			current = CType(mapping.ParentKey(current), TKey)
		End While
		Return result
	End Function

	''' <summary>
	''' The tree of a mapping: its root keys and the direct children of each key.
	''' </summary>
	Private NotInheritable Class MappingChildren(Of TKey)
		Implements IChildrenSource(Of TKey)

		Private ReadOnly _mapping As Object

		Public Sub New(ByVal mapping As Object)
			Me._mapping = mapping
		End Sub

		Public ReadOnly Property Item(ByVal parent As TKey) As IEnumerable(Of TKey) Implements IChildrenSource(Of TKey).Item
			Get
				Return CType(Me._mapping.DirectChildrenKeys(parent), IEnumerable(Of TKey))
			End Get
		End Property

		Public ReadOnly Property RootNodes As IEnumerable(Of TKey) Implements IChildrenSource(Of TKey).RootNodes
			Get
				Return CType(Me._mapping.RootKeys, IEnumerable(Of TKey))
			End Get
		End Property

	End Class

End Class
