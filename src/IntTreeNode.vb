''' <summary>
''' A tree node holding a single integer (or boolean) value together with its aggregated sums and counts
''' </summary>
Friend Class IntTreeNode
    Inherits CountSummary
    Implements ISummaryNode

    ''' <summary>
    ''' The node's own value. The inherited counters hold the aggregated totals around it.
    ''' </summary>
    Private _value As Integer

    Public ReadOnly Property Value As Integer
        Get
            Return _value
        End Get
    End Property

    Public ReadOnly Property BoolValue As Boolean
        Get
            ' Any nonzero value reads as True. The Boolean constructor stores 1 or 0.
            Return _value <> 0
        End Get
    End Property

    <DebuggerStepThrough()>
    Public Sub New(initialValue As Integer)
        ' All eight inherited counters start at zero, so only the node's own value is set.
        MyBase.New(0, 0, 0, 0, 0, 0, 0, 0)
        _value = initialValue
    End Sub

    <DebuggerStepThrough()>
    Public Sub New(flag As Boolean)
        Me.New(If(flag, 1, 0))
    End Sub

    Public Function ApplyDelta(aggregate As IAggregate, kind As ChangeKind) As Tuple(Of ISummaryNode, IAggregate, IChangeDelta) Implements ISummaryNode.ApplyDelta
        ' DirectCast throws InvalidCastException for an aggregate that is not a CountSummary. All
        ' eight of its counters are then added into this node.
        Dim summary As CountSummary = DirectCast(aggregate, CountSummary)
        _allDescendantsSum = _allDescendantsSum + summary.AllDescendantsSum
        _directChildrenSum = _directChildrenSum + summary.DirectChildrenSum
        _allAncestorsSum = _allAncestorsSum + summary.AllAncestorsSum
        _directParentSum = _directParentSum + summary.DirectParentSum
        _allDescendantsCount = _allDescendantsCount + summary.AllDescendantsCount
        _directChildrenCount = _directChildrenCount + summary.DirectChildrenCount
        _allAncestorsCount = _allAncestorsCount + summary.AllAncestorsCount
        _directParentCount = _directParentCount + summary.DirectParentCount
        ' For Forward, the caller's own summary has its direct-children pair cleared and is
        ' returned; for example (5,3,0,0,2,1,0,0) becomes (5,0,0,0,2,0,0,0). For any other kind, a
        ' copy has its direct-parent pair cleared and the caller's summary stays unchanged.
        If kind = ChangeKind.Forward Then
            summary.ClearChildren()
        Else
            summary = New CountSummary(summary)
            summary.ClearParent()
        End If
        Return New Tuple(Of ISummaryNode, IAggregate, IChangeDelta)(Me, summary, New EmptySummary())
    End Function

    Public Function Negated() As Tuple(Of ChangePair(Of IAggregate), IChangeDelta) Implements ISummaryNode.Negated
        ' The first summary removes this node and its descendants, and the second removes the node
        ' and its ancestors. With Value 4, descendant sum 10 and descendant count 3, the first
        ' summary is (-14,-4,0,0,-4,-1,0,0).
        Return New Tuple(Of ChangePair(Of IAggregate), IChangeDelta)(New ChangePair(Of IAggregate)(New CountSummary(0 - _allDescendantsSum - Value, 0 - Value, 0, 0, 0 - _allDescendantsCount - 1, -1, 0, 0), New CountSummary(0, 0, 0 - _allAncestorsSum - Value, 0 - Value, 0, 0, 0 - _allAncestorsCount - 1, -1)), New EmptySummary())
    End Function

    Public Function Incremented() As Tuple(Of ChangePair(Of IAggregate), IChangeDelta) Implements ISummaryNode.Incremented
        ' Mirror of Negated with positive signs. With Value 4, ancestor sum 7 and ancestor count
        ' 2, the second summary is (0,0,11,4,0,0,3,1).
        Return New Tuple(Of ChangePair(Of IAggregate), IChangeDelta)(New ChangePair(Of IAggregate)(New CountSummary(_allDescendantsSum + Value, Value, 0, 0, _allDescendantsCount + 1, 1, 0, 0), New CountSummary(0, 0, _allAncestorsSum + Value, Value, 0, 0, _allAncestorsCount + 1, 1)), New EmptySummary())
    End Function

    Public Function SetTo(other As ISummaryNode) As Tuple(Of ISummaryNode, ChangePair(Of IAggregate), IChangeDelta) Implements ISummaryNode.SetTo
        Dim newValue As Integer = DirectCast(other, IntTreeNode)._value
        ' Only the sums change, because the number of nodes stays the same. Moving from 3 to 8
        ' gives a delta of 5, so the pair is (5,5,0,0,0,0,0,0) and (0,0,5,5,0,0,0,0).
        Dim delta As Integer = newValue - _value
        Dim pair As ChangePair(Of IAggregate) = New ChangePair(Of IAggregate)(New CountSummary(delta, delta, 0, 0, 0, 0, 0, 0), New CountSummary(0, 0, delta, delta, 0, 0, 0, 0))
        ' _value is updated only after the pair is built, so the delta is measured from the old
        ' value.
        _value = newValue
        Return New Tuple(Of ISummaryNode, ChangePair(Of IAggregate), IChangeDelta)(Me, pair, New EmptySummary())
    End Function

End Class
