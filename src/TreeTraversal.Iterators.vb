Partial Friend Module TreeTraversal

	''' <summary>
	''' Each node comes before its children, and children in their order; the walk starts at every
	''' start node in turn.
	''' </summary>
	Private Iterator Function DepthFirstCore(Of T)(tree As IChildrenSource(Of T), startKey As T, fromStart As Boolean) As IEnumerable(Of T)
		Dim stack As New Stack(Of IEnumerator(Of T))()
		Try
			For Each start As T In GetStartNodes(tree, startKey, fromStart)
				Yield start
				stack.Push(tree(start).GetEnumerator())
				While 0 < stack.Count
					Dim top As IEnumerator(Of T) = stack.Peek()
					If top.MoveNext() Then
						Dim node As T = top.Current
						Yield node
						stack.Push(tree(node).GetEnumerator())
					Else
						stack.Pop().Dispose()
					End If
				End While
			Next
		Finally
			DisposeAll(stack)
		End Try
	End Function

	''' <summary>
	''' Level by level: all start nodes, then all their children, then the grandchildren.
	''' </summary>
	Private Iterator Function BreadthFirstCore(Of T)(tree As IChildrenSource(Of T), startKey As T, fromStart As Boolean) As IEnumerable(Of T)
		Dim queue As New Queue(Of T)(GetStartNodes(tree, startKey, fromStart))
		While 0 < queue.Count
			Dim node As T = queue.Dequeue()
			Yield node
			For Each child As T In tree(node)
				queue.Enqueue(child)
			Next
		End While
	End Function

	''' <summary>
	''' Each node comes after all its descendants, and children in their order.
	''' </summary>
	Private Iterator Function PostorderCore(Of T)(tree As IChildrenSource(Of T), startKey As T, fromStart As Boolean) As IEnumerable(Of T)
		Dim stack As New Stack(Of IEnumerator(Of T))()
		Try
			For Each start As T In GetStartNodes(tree, startKey, fromStart)
				PushFirstChildren(stack, tree, start)
				' The top enumerator always sits on a node whose descendants were all given.
				While 0 < stack.Count
					Dim top As IEnumerator(Of T) = stack.Peek()
					Yield top.Current
					If top.MoveNext() Then
						PushFirstChildren(stack, tree, top.Current)
					Else
						stack.Pop().Dispose()
					End If
				End While
				Yield start
			Next
		Finally
			DisposeAll(stack)
		End Try
	End Function

	''' <summary>
	''' The key followed by its parent, grandparent and so on up to its root, found by walking down
	''' from the roots. A key that is not in the tree gives only itself.
	''' </summary>
	Private Function StartFrom(Of T)(tree As IChildrenSource(Of T), key As T) As IEnumerable(Of T)
		Dim comparer As IEqualityComparer(Of T) = EqualityComparer(Of T).Default
		Dim path As New List(Of T)()
		Dim stack As New Stack(Of IEnumerator(Of T))()
		Try
			stack.Push(tree.RootNodes.GetEnumerator())
			While 0 < stack.Count
				Dim top As IEnumerator(Of T) = stack.Peek()
				If top.MoveNext() Then
					Dim node As T = top.Current
					Dim depth As Integer = stack.Count - 1
					path.RemoveRange(depth, path.Count - depth)
					path.Add(node)
					If comparer.Equals(node, key) Then
						path.Reverse()
						Return path
					End If
					stack.Push(tree(node).GetEnumerator())
				Else
					stack.Pop().Dispose()
				End If
			End While
		Finally
			DisposeAll(stack)
		End Try
		Return New T() {key}
	End Function

	Private Sub DisposeAll(Of T)(stack As Stack(Of IEnumerator(Of T)))
		While 0 < stack.Count
			stack.Pop().Dispose()
		End While
	End Sub

End Module
