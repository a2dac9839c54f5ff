''' <summary>
''' Tree nodes turn their own insertion, removal and changes into the sums their ancestors and
''' descendants receive.
''' </summary>
Public Class TreeSumTests

	<Fact>
	Public Sub RemovingAndInsertingANodeMovesItsWholeSubtreeSum()
		' The node holds 4 and the change adds 6, so its subtree sum is 10.
		Dim ops As New DelegatingTripleOps(Of Tellenia.Collections.Tree.Manipulator.SubtreeSum.Value, SumChange, IntDelta)(New TripleAggregator(Of Tellenia.Collections.Tree.Manipulator.SubtreeSum.Value, SumChange, IntDelta)())
		Dim node As New Tellenia.Collections.Tree.Manipulator.SubtreeSum.Value(4)
		ops.ApplyChange(node, New SumChange(6), ChangeKind.Forward)
		Dim removal As Tuple(Of ChangePair(Of SumChange), IntDelta) = ops.GetInverse(node)
		Dim insertion As Tuple(Of ChangePair(Of SumChange), IntDelta) = ops.GetForward(node)
		Xunit.Assert.Equal(-10, removal.Item1.First.AllDescendantsSum)
		' Removing the node takes its whole sum away: -10 to the ancestors and a delta from 10 to
		' 0; insertion below gives +10 and a delta from 0 to 10.
		Xunit.Assert.Equal(New Integer() {10, 0}, {removal.Item2.Before, removal.Item2.After})
		Xunit.Assert.Equal(10, insertion.Item1.First.AllDescendantsSum)
		Xunit.Assert.Equal(New Integer() {0, 10}, {insertion.Item2.Before, insertion.Item2.After})
	End Sub

	<Fact>
	Public Sub AChangeSetAddsDescendantAndChildSumsPerColumn()
		Dim ops As New TripleAggregator(Of ChangeSet, AggregateSums, EmptySummary)()
		Dim node As New ChangeSet(New Integer() {1, 0})
		Dim change As New AggregateSums(2, {5, 7}, {1, 2}, Nothing, Nothing, 3, 1, 0, 0)
		ops.ApplyChange(node, change, ChangeKind.Forward)
		' After the change, the descendants' sums per column are {5, 7} and the direct children's
		' sums are {1, 2}.
		Xunit.Assert.Equal(New Integer() {5, 7}, node.AllDescendantsSum.ToArray())
		Xunit.Assert.Equal(New Integer() {1, 2}, node.DirectChildrenSum.ToArray())
		' The forward sum adds the node's own {1, 0} to its descendants' {5, 7} column by column:
		' {6, 7}.
		Xunit.Assert.Equal(New Integer() {6, 7}, ops.GetForward(node).Item1.First.AllDescendantsSum.ToArray())
	End Sub

End Class
