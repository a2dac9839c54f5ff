''' <summary>
''' Tree walks give the nodes in the order asked for.
''' </summary>
Public Class TreeTraversalTests

	''' <summary>
	''' Concatenates each node's value in the order the walk yields them, so a whole walk can be
	''' compared as one string such as "ABDEC".
	''' </summary>
	Private Shared Function Letters(ByVal nodes As IEnumerable(Of TreeNode(Of String))) As String
		Return String.Concat(nodes.Select(Function(node As TreeNode(Of String)) node.Value))
	End Function

	''' <summary>
	''' Builds root A with children B and C, and B with children D and E; D and B are handed back
	''' through ByRef so tests can start walks from inner nodes.
	''' </summary>
	Private Shared Function Sample(ByRef d As TreeNode(Of String), ByRef b As TreeNode(Of String)) As TreeNodeSource(Of String)
		d = New TreeNode(Of String)("D")
		b = New TreeNode(Of String)("B", {d, New TreeNode(Of String)("E")})
		Return New TreeNodeSource(Of String)(New TreeNode(Of String)("A", {b, New TreeNode(Of String)("C")}))
	End Function

	<Fact>
	Public Sub EachOrderGivesTheNodesInItsSequence()
		Dim d As TreeNode(Of String) = Nothing
		Dim b As TreeNode(Of String) = Nothing
		Dim tree As TreeNodeSource(Of String) = Sample(d, b)
		' Depth-first lists a node before its children, left to right; breadth-first goes level by
		' level; postorder puts children before their parent; starting at B keeps only B's
		' subtree.
		Xunit.Assert.Equal("ABDEC", Letters(TreeTraversal.Traverse(tree, TraversalOrder.DepthFirst)))
		Xunit.Assert.Equal("ABCDE", Letters(TreeTraversal.Traverse(tree, TraversalOrder.BreadthFirst)))
		Xunit.Assert.Equal("DEBCA", Letters(TreeTraversal.Traverse(tree, TraversalOrder.Postorder)))
		Xunit.Assert.Equal("DEB", Letters(TreeTraversal.TraverseFrom(tree, b, TraversalOrder.Postorder)))
	End Sub

	<Fact>
	Public Sub TheAncestorWalkGoesFromTheKeyUpToTheRoot()
		Dim d As TreeNode(Of String) = Nothing
		Dim b As TreeNode(Of String) = Nothing
		Dim tree As TreeNodeSource(Of String) = Sample(d, b)
		' From D, Self plus Ancestors yields D, then its parent B, then the root A; Parent alone
		' yields only B.
		Xunit.Assert.Equal("DBA", Letters(TreeTraversal.Walk(tree, d, ExpressionFlags.Self Or ExpressionFlags.Ancestors)))
		Xunit.Assert.Equal("B", Letters(TreeTraversal.Walk(tree, d, ExpressionFlags.Parent)))
	End Sub

End Class
