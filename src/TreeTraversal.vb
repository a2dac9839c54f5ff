' Enumerates the nodes of a tree given as an IChildrenSource in depth-first, breadth-first or
' postorder, either over the whole tree from its root nodes or from one start key. Traverse and
' TraverseFrom pick the order. Walk builds on TraverseFrom and StartFrom to combine ancestor,
' parent, self, child and descendant selections by flag. A ByRef includeSelf flag is passed
' through Walk, so the first piece that uses it keeps its leading item and later pieces skip
' theirs.
Partial Friend Module TreeTraversal

    Public Function Traverse(Of T)(tree As IChildrenSource(Of T), Optional order As TraversalOrder = TraversalOrder.DepthFirst) As IEnumerable(Of T)
        Select Case order
            Case TraversalOrder.Postorder
                Return Postorder(tree)
            Case TraversalOrder.BreadthFirst
                Return BreadthFirst(tree)
            Case TraversalOrder.DepthFirst
                Return DepthFirst(tree)
            Case Else
                ' Any order outside the three handled values throws rather than returning an empty
                ' sequence.
                Throw New ArgumentException(String.Format(StringTable.Get(322492), order), StringTable.Get(322471))
        End Select
    End Function

    Public Function TraverseFrom(Of T)(tree As IChildrenSource(Of T), startKey As T, Optional order As TraversalOrder = TraversalOrder.DepthFirst) As IEnumerable(Of T)
        Select Case order
            Case TraversalOrder.Postorder
                Return PostorderFrom(tree, startKey)
            Case TraversalOrder.BreadthFirst
                Return BreadthFirstFrom(tree, startKey)
            Case TraversalOrder.DepthFirst
                Return DepthFirstFrom(tree, startKey)
            Case Else
                Throw New ArgumentException(String.Format(StringTable.Get(322492), order), StringTable.Get(322471))
        End Select
    End Function

    Public Function Walk(Of T)(tree As IChildrenSource(Of T), key As T, flags As ExpressionFlags, Optional order As TraversalOrder = TraversalOrder.DepthFirst) As IEnumerable(Of T)
        Dim items As IEnumerable(Of T) = Nothing
        Dim includeSelf As Boolean = (flags And ExpressionFlags.Self) <> 0

        If (flags And ExpressionFlags.Ancestors) <> 0 Then
            ' The first item of each piece is dropped unless includeSelf is still set, and
            ' SkipUnlessSelf clears the flag when it keeps that item. For example, with Ancestors,
            ' Descendants and Self, the ancestor piece keeps its first item and the descendant
            ' piece then skips its own.
            items = SkipUnlessSelf(StartFrom(tree, key), includeSelf)
        ElseIf (flags And ExpressionFlags.Parent) <> 0 Then
            ' Take(2) limits this piece to its first two items, so at most one remains after the
            ' skip.
            items = SkipUnlessSelf(StartFrom(tree, key).Take(2), includeSelf)
        End If

        If (flags And ExpressionFlags.Descendants) <> 0 Then
            ' Example: a postorder below key that yields c1, c2, key is reversed to key, c2, c1.
            ' It loses key when Self is not set and is reversed back to c1, c2. Reverse buffers
            ' the whole walk first.
            If order = TraversalOrder.Postorder Then
                ' Postorder yields key last, so the walk is reversed around the skip.
                items = CollectionHelper.ConcatWith(items, SkipUnlessSelf(TraverseFrom(tree, key, order).Reverse(), includeSelf).Reverse())
            Else
                items = CollectionHelper.ConcatWith(items, SkipUnlessSelf(TraverseFrom(tree, key, order), includeSelf))
            End If
        ElseIf (flags And ExpressionFlags.Children) <> 0 Then
            ' Direct children only, with no traversal order, and key goes in front when Self is
            ' still set.
            If includeSelf Then
                includeSelf = False
                items = CollectionHelper.ConcatWith(items, New T() {key})
            End If
            items = CollectionHelper.ConcatWith(items, tree(key))
        End If

        ' Reached with includeSelf still set only when no piece used it, so flags holding Self
        ' alone yield just key.
        If includeSelf Then
            includeSelf = False
            items = CollectionHelper.ConcatWith(items, New T() {key})
        End If

        ' With no selection flags the result is an empty list rather than Nothing.
        If items Is Nothing Then
            Return New List(Of T)
        End If
        Return items
    End Function

    Public Function WalkParents(Of T)(tree As IChildrenSource(Of T), key As T, flags As ExpressionFlags, Optional order As TraversalOrder = TraversalOrder.DepthFirst) As IEnumerable(Of T)
        ' Drops every flag bit outside AncestorMask before walking.
        Return Walk(tree, key, flags And ExpressionFlags.AncestorMask, order)
    End Function

    Public Function WalkChildren(Of T)(tree As IChildrenSource(Of T), key As T, flags As ExpressionFlags, Optional order As TraversalOrder = TraversalOrder.DepthFirst) As IEnumerable(Of T)
        Return Walk(tree, key, flags And ExpressionFlags.DescendantMask, order)
    End Function

    Private Function SkipUnlessSelf(Of T)(items As IEnumerable(Of T), ByRef includeSelf As Boolean) As IEnumerable(Of T)
        If includeSelf Then
            includeSelf = False
            Return items
        End If
        Return items.Skip(1)
    End Function

    Public Function DepthFirst(Of T)(tree As IChildrenSource(Of T)) As IEnumerable(Of T)
        Return DepthFirstCore(tree, Nothing, False)
    End Function

    Public Function DepthFirstFrom(Of T)(tree As IChildrenSource(Of T), startKey As T) As IEnumerable(Of T)
        Return DepthFirstCore(tree, startKey, True)
    End Function

    Public Function BreadthFirst(Of T)(tree As IChildrenSource(Of T)) As IEnumerable(Of T)
        Return BreadthFirstCore(tree, Nothing, False)
    End Function

    Public Function BreadthFirstFrom(Of T)(tree As IChildrenSource(Of T), startKey As T) As IEnumerable(Of T)
        Return BreadthFirstCore(tree, startKey, True)
    End Function

    Public Function Postorder(Of T)(tree As IChildrenSource(Of T)) As IEnumerable(Of T)
        Return PostorderCore(tree, Nothing, False)
    End Function

    Public Function PostorderFrom(Of T)(tree As IChildrenSource(Of T), startKey As T) As IEnumerable(Of T)
        Return PostorderCore(tree, startKey, True)
    End Function

    ''' <summary>
    ''' For a whole-tree walk startKey is ignored, and the root nodes form the starting set.
    ''' </summary>
    Private Function GetStartNodes(Of T)(tree As IChildrenSource(Of T), startKey As T, fromStart As Boolean) As IEnumerable(Of T)
        If fromStart Then
            Return New T() {startKey}
        End If
        Return tree.RootNodes
    End Function

    ''' <summary>
    ''' Follows first children down from key and pushes each enumerator already positioned on the
    ''' child it moved to. It disposes the empty enumerator of the node where the descent stops, and
    ''' key itself is not pushed. Example: A has children B and C, B has child D, and D has none.
    ''' The enumerators at B and at D are pushed with D on top, left for the caller to advance and
    ''' dispose.
    ''' </summary>
    Private Sub PushFirstChildren(Of T)(stack As Stack(Of IEnumerator(Of T)), tree As IChildrenSource(Of T), key As T)
        Dim hasChild As Boolean
        Do
            hasChild = False
            Dim children = tree(key).GetEnumerator()
            If children.MoveNext() Then
                hasChild = True
                key = children.Current
                stack.Push(children)
            Else
                children.Dispose()
            End If
        Loop While hasChild
    End Sub

End Module
