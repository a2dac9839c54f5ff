''' <summary>
''' Gathers the rows related to a tag row through a self-referencing column into one sequence, built
''' in flag order. Ancestors or parent come first, then descendants or children, and finally the tag
''' alone if nothing else emitted it. isStartsWithTag carries the Self request forward until one
''' part emits the tag, so the tag appears at most once.
''' </summary>
<Obsolete()>
Friend Class RowSelection(Of TKey As Structure, TRow)
    Implements IEnumerable(Of TRow)

    Protected ReadOnly _rows As IEnumerable(Of TRow)

    Public Sub New(ByVal table As DataTable(Of TKey, TRow), ByVal setMask As ExpressionFlags,
                   ByVal column As IColumn, ByVal tag As TRow)

        If table Is Nothing Then Throw New ArgumentNullException("table")

        ' Reads a row's value in the linking column and casts it to TKey, giving the key of that
        ' row's parent.
        Dim keyOf As PredicateInvoker(Of TRow, TKey) = Function(row) CType(table.RowManipulator.GetValue(row, column), TKey)

        Dim isStartsWithTag = ((setMask And ExpressionFlags.Self) <> 0)

        '
        ' First, the parent chain of the tag.
        '
        If (setMask And ExpressionFlags.Ancestors) <> 0 Then
            ' Ancestors: the generator is seeded with the tag and steps to the row named by keyOf
            ' while that key exists in the table. Its first element is kept only when Self is set;
            ' otherwise Skip(1) drops it.
            Me._rows = New SequenceGenerator(Of TRow)(tag,
                                                      Function(row As TRow) table.Exists(keyOf(row)),
                                                      Function(row As TRow) table(keyOf(row)))
        ElseIf (setMask And ExpressionFlags.Parent) <> 0 Then
            ' Parent only: the same chain, with the extra condition index <= 1 cutting it off
            ' after the first steps.
            Me._rows = New SequenceGenerator(Of TRow)(tag,
                                                      Function(row As TRow, index As Integer) index <= 1 AndAlso table.Exists(keyOf(row)),
                                                      Function(row As TRow) table(keyOf(row)))
        End If

        If Me._rows IsNot Nothing Then
            If isStartsWithTag Then
                isStartsWithTag = False
            Else
                Me._rows = Me._rows.Skip(1)
            End If
        End If

        '
        ' Then, the rows below the tag.
        '
        Dim tagRow() As TRow
        If (setMask And ExpressionFlags.Descendants) <> 0 Then
            ' Depth-first walk from the tag over a hierarchy built from the same table and column;
            ' its first element is dropped unless the tag is still pending.
            Dim descendants As IEnumerable(Of TRow) = TreeTraversal.TraverseFrom(ReadOnlyTableFactory.CreateHierarchy(Of TKey, TRow)(table, column), tag, TraversalOrder.DepthFirst)
            If isStartsWithTag Then
                isStartsWithTag = False
            Else
                descendants = descendants.Skip(1)
            End If

            Me._rows = CollectionHelper.Concatenate(Me._rows, descendants)
        ElseIf (setMask And ExpressionFlags.Children) <> 0 Then
            ' The hierarchy indexer lists only the tag's direct children, so a pending tag is
            ' appended on its own before them.
            If isStartsWithTag Then
                isStartsWithTag = False
                tagRow = New TRow() {tag}
                Me._rows = CollectionHelper.Concatenate(Me._rows, tagRow)
            End If

            Me._rows = CollectionHelper.Concatenate(Me._rows, ReadOnlyTableFactory.CreateHierarchy(Of TKey, TRow)(table, column)(tag))
        End If

        ' Still set only when no chosen part emitted the tag, for example when setMask is Self
        ' alone.
        If isStartsWithTag Then
            ' Here only the tag itself was requested, so it has to be added.
            isStartsWithTag = False
            tagRow = New TRow() {tag}
            Me._rows = CollectionHelper.Concatenate(Me._rows, tagRow)
        End If
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of TRow) Implements IEnumerable(Of TRow).GetEnumerator
        Return Me._rows.GetEnumerator
    End Function

    Private Function GetIEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Me.GetEnumerator
    End Function

End Class
