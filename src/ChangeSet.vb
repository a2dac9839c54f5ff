' A node with a list of integer values, layered on the AggregateSums sums and counts it inherits.
' It builds pairs of AggregateSums describing its own removal, its insertion or a replacement of
' its values. In each pair, the first element fills the descendant and direct-children fields and
' the second fills the ancestor and direct-parent fields. Accumulate folds an incoming
' AggregateSums into the inherited fields after checking that the ids match. _valuesView and
' _boolValues are caches built from _values, and GetChangeTo clears them whenever it replaces that
' list.
Partial Friend Class ChangeSet
    Inherits AggregateSums
    Implements ISummaryNode

    Private _values As List(Of Integer)
    Private _valuesView As IList(Of Integer)
    Private _boolValues As IEnumerable(Of Boolean)

    Public ReadOnly Property Values As IList(Of Integer)
        Get
            If _valuesView Is Nothing Then
                _valuesView = _values.AsReadOnly()
            End If
            Return _valuesView
        End Get
    End Property

    Public ReadOnly Property BoolValues As IEnumerable(Of Boolean)
        Get
            If _boolValues Is Nothing Then
                ' This is a lazy mapping over _values in which nonzero becomes True. It is cached
                ' until GetChangeTo clears it.
                _boolValues = _values.Select(Function(value) value <> 0)
            End If
            Return _boolValues
        End Get
    End Property

    <DebuggerStepThrough>
    Public Sub New(values As IEnumerable(Of Boolean))
        ' Maps True to 1 and False to 0, then hands the sequence to the integer-sequence
        ' constructor.
        Me.New(values.Select(Function(value) If(value, 1, 0)))
    End Sub

    Public Function Apply(change As IAggregate, kind As ChangeKind) As Tuple(Of ISummaryNode, IAggregate, IChangeDelta) Implements ISummaryNode.ApplyDelta
        Dim sums = DirectCast(change, AggregateSums)
        ' Same pattern as ChangeManipulator.ApplyChange: Forward changes and returns the incoming
        ' object, while the other branch resets parent sums on a new AggregateSums and returns
        ' that.
        Accumulate(sums)
        If kind = ChangeKind.Forward Then
            sums.ResetDirectChildrenSums()
        Else
            Dim copy = New AggregateSums(sums)
            change = copy
            copy.ResetDirectParentSums()
        End If
        Return New Tuple(Of ISummaryNode, IAggregate, IChangeDelta)(Me, change, New EmptySummary())
    End Function

    Public Sub Accumulate(other As AggregateSums)
        ArgumentGuard.c(other, StringTable.a(83813))
        ' Changes may only be folded into a node with the same Id.
        If other.Id <> Id Then
            Throw New ArgumentException(StringTable.a(322131))
        End If
        AddElementwise(AllDescendantValues, other.AllDescendantsSum)
        AddElementwise(DirectChildrenValues, other.DirectChildrenSum)
        AddElementwise(_allAncestorValues, other.AllAncestorsSum)
        AddElementwise(_directParentValues, other.DirectParentSum)
        _allDescendantsTotal += other.AllDescendantsCount
        _directChildrenTotal += other.DirectChildrenCount
        _allAncestorsTotal += other.AllAncestorsCount
        _directParentTotal += other.DirectParentCount
    End Sub

    Public Function GetNegativeChanges() As ChangePair(Of AggregateSums)
        ' Removal subtracts this node together with its descendants. With values {2}, descendant
        ' values {5} and a descendant total of 3, the first element carries a descendant sum of
        ' -7, a children sum of -2 and counts of -4 and -1. The second element mirrors this with
        ' ancestor fields.
        Return New ChangePair(Of AggregateSums)(
            New AggregateSums(Id, Indices().Select(Function(index) -AllDescendantValues(index) - _values(index)), Indices().Select(Function(index) -_values(index)), Nothing, Nothing, -_allDescendantsTotal - 1, -1, 0, 0),
            New AggregateSums(Id, Nothing, Nothing, Indices().Select(Function(index) -_allAncestorValues(index) - _values(index)), Indices().Select(Function(index) -_values(index)), 0, 0, -_allAncestorsTotal - 1, -1))
    End Function

    Public Function GetPositiveChanges() As ChangePair(Of AggregateSums)
        ' Insertion mirrors GetNegativeChanges with positive signs, so the same example gives 7,
        ' 2, 4 and 1.
        Return New ChangePair(Of AggregateSums)(
            New AggregateSums(Id, Indices().Select(Function(index) AllDescendantValues(index) + _values(index)), Values, Nothing, Nothing, _allDescendantsTotal + 1, 1, 0, 0),
            New AggregateSums(Id, Nothing, Nothing, Indices().Select(Function(index) _allAncestorValues(index) + _values(index)), Values, 0, 0, _allAncestorsTotal + 1, 1))
    End Function

    Public Function GetChangeTo(target As ChangeSet) As ChangePair(Of AggregateSums)
        Dim targetValues As List(Of Integer)
        ArgumentGuard.c(target, StringTable.a(322166))
        If target.Id <> Id Then
            Throw New ArgumentException(StringTable.a(322157))
        End If
        targetValues = target._values
        ' Per-index differences: current {1,4} and target {3,4} give {2,0}. The node counts stay
        ' zero because no node is added or removed.
        Dim differences = Indices().Select(Function(index) targetValues(index) - _values(index))
        Dim result = New ChangePair(Of AggregateSums)(
            New AggregateSums(Id, differences, differences, Nothing, Nothing, 0, 0, 0, 0),
            New AggregateSums(Id, Nothing, Nothing, differences, differences, 0, 0, 0, 0))
        ' Adopts target's list object itself, then drops the cached views built from the old list.
        _values = targetValues
        _valuesView = Nothing
        _boolValues = Nothing
        Return result
    End Function

    Private Iterator Function Indices() As IEnumerable(Of Integer)
        ' Reads _values.Count only when enumerated, not when the method is called.
        For index = 0 To _values.Count - 1
            Yield index
        Next
    End Function

    Private Function NegativeChanges() As Tuple(Of ChangePair(Of IAggregate), IChangeDelta) Implements ISummaryNode.Negated
        ' Every ISummaryNode wrapper reports an EmptySummary, because this node keeps no summary
        ' delta of its own.
        Return New Tuple(Of ChangePair(Of IAggregate), IChangeDelta)(GetNegativeChanges().a(Of IAggregate)(), New EmptySummary())
    End Function

    Private Function PositiveChanges() As Tuple(Of ChangePair(Of IAggregate), IChangeDelta) Implements ISummaryNode.Incremented
        Return New Tuple(Of ChangePair(Of IAggregate), IChangeDelta)(GetPositiveChanges().a(Of IAggregate)(), New EmptySummary())
    End Function

    Private Function ChangeTo(target As ISummaryNode) As Tuple(Of ISummaryNode, ChangePair(Of IAggregate), IChangeDelta) Implements ISummaryNode.SetTo
        Return New Tuple(Of ISummaryNode, ChangePair(Of IAggregate), IChangeDelta)(Me, GetChangeTo(DirectCast(target, ChangeSet)).a(Of IAggregate)(), New EmptySummary())
    End Function
End Class
