''' <summary>
''' Turns an ordered list of ChangeStep projections into the triple operations used over ChangeSet
''' nodes, AggregateSums changes and BeforeAfter summaries. The constructor builds one predicate
''' over AggregateSums from the global flags and from each positioned step's flags. ApplyChange,
''' CreateNegative, CreatePositive and CreateDifference pass the count arithmetic to ChangeSet and
''' record each step's projected value in a BeforeAfter. Matches and Merge give the emptiness tests
''' and combinations. The order of _steps fixes the order of values in every BeforeAfter, and the
''' second Matches depends on that order when it pairs each value with its step's compare function.
''' </summary>
Friend Class ChangeManipulator(Of T)
    Implements ITripleOps(Of ChangeSet, AggregateSums, BeforeAfter(Of T))

    ''' <summary>
    ''' Set once in the constructor; Matches(AggregateSums) only invokes it.
    ''' </summary>
    Protected ReadOnly _predicate As Func(Of AggregateSums, Boolean)
    ''' <summary>
    ''' Its order must match the order of values in every BeforeAfter this class builds or checks.
    ''' </summary>
    Protected ReadOnly _steps As List(Of ChangeStep(Of T))

    Public Sub New(flags As ExpressionFlags, steps As IEnumerable(Of ChangeStep(Of T)))
        ArgumentGuard.c(steps, StringTable.a(322303))
        _steps = CollectionHelper.q(Of ChangeStep(Of T))(steps)

        Dim ancestorCheck As Func(Of AggregateSums, Boolean) = Nothing
        ' Each global flag that is set adds a check that the matching total count on the change is
        ' zero; flags that are not set leave their slot Nothing.
        If (flags And ExpressionFlags.a) <> 0 Then
            ancestorCheck = Function(change) change.AllAncestorsCount = 0
        End If
        Dim parentCheck As Func(Of AggregateSums, Boolean) = Nothing
        If (flags And ExpressionFlags.b) <> 0 Then
            parentCheck = Function(change) change.DirectParentCount = 0
        End If
        Dim childrenCheck As Func(Of AggregateSums, Boolean) = Nothing
        If (flags And ExpressionFlags.d) <> 0 Then
            childrenCheck = Function(change) change.DirectChildrenCount = 0
        End If
        Dim descendantCheck As Func(Of AggregateSums, Boolean) = Nothing
        If (flags And ExpressionFlags.e) <> 0 Then
            descendantCheck = Function(change) change.AllDescendantsCount = 0
        End If

        ' The Nothing slots are dropped here, so only checks for flags that are set remain.
        Dim checks = New List(Of Func(Of AggregateSums, Boolean))()
        checks.AddRange(CollectionFilter.Matching(Of Func(Of AggregateSums, Boolean))(
            New Func(Of AggregateSums, Boolean)() {ancestorCheck, parentCheck, childrenCheck, descendantCheck},
            Function(f) f IsNot Nothing))

        For Each item In _steps
            ' A step without a position adds no checks, even when its flags are set.
            If item._position.HasValue Then
                ' index is declared inside the loop body, so each lambda below captures its own
                ' step's position rather than the last one.
                Dim index = item._position.Value

                Dim stepAncestorCheck As Func(Of AggregateSums, Boolean) = Nothing
                If (item._flags And ExpressionFlags.a) <> 0 Then
                    stepAncestorCheck = Function(change) change.AllAncestorsSum(index) = 0
                End If
                Dim stepParentCheck As Func(Of AggregateSums, Boolean) = Nothing
                If (item._flags And ExpressionFlags.b) <> 0 Then
                    stepParentCheck = Function(change) change.DirectParentSum(index) = 0
                End If
                Dim stepChildrenCheck As Func(Of AggregateSums, Boolean) = Nothing
                If (item._flags And ExpressionFlags.d) <> 0 Then
                    stepChildrenCheck = Function(change) change.DirectChildrenSum(index) = 0
                End If
                Dim stepDescendantCheck As Func(Of AggregateSums, Boolean) = Nothing
                If (item._flags And ExpressionFlags.e) <> 0 Then
                    stepDescendantCheck = Function(change) change.AllDescendantsSum(index) = 0
                End If

                checks.AddRange(CollectionFilter.Matching(Of Func(Of AggregateSums, Boolean))(
                    New Func(Of AggregateSums, Boolean)() {stepAncestorCheck, stepParentCheck, stepChildrenCheck, stepDescendantCheck},
                    Function(f) f IsNot Nothing))
            End If
        Next

        ' Folds every collected check into the single predicate that Matches(AggregateSums) uses.
        _predicate = CollectionHelper.CombinePredicates(Of AggregateSums)(checks, True, False)
    End Sub

    Public Function ApplyChange(node As ChangeSet, change As AggregateSums, kind As ChangeKind) As Tuple(Of ChangeSet, AggregateSums, BeforeAfter(Of T)) Implements ITripleOps(Of ChangeSet, AggregateSums, BeforeAfter(Of T)).ApplyChange
        ' The before values must be projected before Accumulate changes node, because the after
        ' values below are projected from the same node once it has been changed.
        Dim beforeValues = CollectionHelper.q(Of T)(_steps.Select(Function(item) item._apply.Invoke(node)))
        node.Accumulate(change)
        Dim result = New BeforeAfter(Of T)(beforeValues, _steps.Select(Function(item) item._apply.Invoke(node)))
        ' The Forward branch changes and returns the caller's change object. The other branch
        ' builds a new AggregateSums from it and resets parent sums only on that new object.
        If kind = ChangeKind.Forward Then
            change.ResetDirectChildrenSums()
        Else
            change = New AggregateSums(change)
            change.ResetDirectParentSums()
        End If
        Return New Tuple(Of ChangeSet, AggregateSums, BeforeAfter(Of T))(node, change, result)
    End Function

    Public Function CreateNegative(node As ChangeSet) As Tuple(Of ChangePair(Of AggregateSums), BeforeAfter(Of T)) Implements ITripleOps(Of ChangeSet, AggregateSums, BeforeAfter(Of T)).GetInverse
        Dim pair = node.GetNegativeChanges()
        ' Removal has only a before side: the values the node shows at the moment it is negated.
        Dim result = New BeforeAfter(Of T)(_steps.Select(Function(item) item._apply.Invoke(node)), Nothing)
        Return New Tuple(Of ChangePair(Of AggregateSums), BeforeAfter(Of T))(pair, result)
    End Function

    Public Function CreatePositive(node As ChangeSet) As Tuple(Of ChangePair(Of AggregateSums), BeforeAfter(Of T)) Implements ITripleOps(Of ChangeSet, AggregateSums, BeforeAfter(Of T)).GetForward
        Dim pair = node.GetPositiveChanges()
        ' Insertion has only an after side.
        Dim result = New BeforeAfter(Of T)(Nothing, _steps.Select(Function(item) item._apply.Invoke(node)))
        Return New Tuple(Of ChangePair(Of AggregateSums), BeforeAfter(Of T))(pair, result)
    End Function

    Public Function CreateDifference(current As ChangeSet, target As ChangeSet) As Tuple(Of ChangeSet, ChangePair(Of AggregateSums), BeforeAfter(Of T)) Implements ITripleOps(Of ChangeSet, AggregateSums, BeforeAfter(Of T)).GetBetween
        ' current is projected before GetChangeTo, because that call replaces current's values
        ' with target's values.
        Dim beforeValues = CollectionHelper.q(Of T)(_steps.Select(Function(item) item._apply.Invoke(current)))
        Dim pair = current.GetChangeTo(target)
        Dim result = New BeforeAfter(Of T)(beforeValues, _steps.Select(Function(item) item._apply.Invoke(target)))
        Return New Tuple(Of ChangeSet, ChangePair(Of AggregateSums), BeforeAfter(Of T))(current, pair, result)
    End Function

    Public Function Matches(change As AggregateSums) As Boolean Implements ITripleOps(Of ChangeSet, AggregateSums, BeforeAfter(Of T)).IsEmptyValue
        Return _predicate.Invoke(change)
    End Function

    ''' <summary>
    ''' A summary with one side only never counts as empty, since it stands for an insert or a
    ''' removal.
    ''' </summary>
    Public Function Matches(values As BeforeAfter(Of T)) As Boolean Implements ITripleOps(Of ChangeSet, AggregateSums, BeforeAfter(Of T)).IsEmptySummary
        Dim oneSideOnly = (values.Before Is Nothing) Xor (values.After Is Nothing)
        If oneSideOnly Then
            Return False
        End If
        ' Reached only when both sides are Nothing.
        If values.Before Is Nothing Then
            Throw New ArgumentException(StringTable.a(322274))
        End If
        If values.Before.Count <> values.After.Count Then
            Throw New ArgumentException(StringTable.a(322877))
        End If
        ' Steps and value pairs are walked in step. For example, with two steps and the values
        ' before {1,2} and after {1,3}, the second compare decides the result. Fewer steps than
        ' pairs throws inside the loop, and more steps than pairs throws after it.
        Using enumerator As IEnumerator(Of ChangeStep(Of T)) = _steps.GetEnumerator()
            For index = 0 To values.Before.Count - 1
                If Not enumerator.MoveNext() Then
                    Throw New ArgumentException(StringTable.a(322909))
                End If
                If Not enumerator.Current._compare.Invoke(values.Before(index), values.After(index)) Then
                    Return False
                End If
            Next
            If enumerator.MoveNext() Then
                Throw New ArgumentException(StringTable.a(322909))
            End If
            Return True
        End Using
    End Function

    Public Function Merge(first As AggregateSums, second As AggregateSums) As AggregateSums Implements ITripleOps(Of ChangeSet, AggregateSums, BeforeAfter(Of T)).CombineValues
        ' Changes first in place and returns the same object; second is left as it was.
        first.AccumulateFrom(second)
        Return first
    End Function

    Public Function Merge(first As BeforeAfter(Of T), second As BeforeAfter(Of T)) As BeforeAfter(Of T) Implements ITripleOps(Of ChangeSet, AggregateSums, BeforeAfter(Of T)).CombineSummaries
        ArgumentGuard.c(first, StringTable.a(322927))
        ArgumentGuard.c(second, StringTable.a(322913))
        ' Keeps the earliest before and the latest after, so merging A→B with B→C gives A→C. If
        ' first has no before and second has no after, the constructor throws.
        Return New BeforeAfter(Of T)(first.Before, second.After)
    End Function
End Class
