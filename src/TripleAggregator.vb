''' <summary>
''' Aggregation operations over tree nodes, their aggregated values and their change summaries
''' </summary>
''' <typeparam name="TNode">Node type, must implement ISummaryNode</typeparam>
''' <typeparam name="TAggregate">Aggregated value type, must implement IAggregate</typeparam>
''' <typeparam name="TDelta">Change summary type, must implement IChangeDelta</typeparam>
Friend Class TripleAggregator(Of TNode, TAggregate, TDelta)
    Implements TripleBinderBase(Of TNode, TAggregate, TDelta)

    Public Sub New()
        ' The type arguments carry no constraints and every method casts through CObj. These
        ' checks make a wrong type fail here with InvalidCastException naming that type, rather
        ' than inside a later operation.
        If Not GetType(ISummaryNode).IsAssignableFrom(GetType(TNode)) Then
            Throw New InvalidCastException(String.Format(StringTable.a(322963), GetType(TNode)))
        End If
        If Not GetType(IAggregate).IsAssignableFrom(GetType(TAggregate)) Then
            Throw New InvalidCastException(String.Format(StringTable.a(322997), GetType(TAggregate)))
        End If
        If Not GetType(IChangeDelta).IsAssignableFrom(GetType(TDelta)) Then
            Throw New InvalidCastException(String.Format(StringTable.a(323020), GetType(TDelta)))
        End If
    End Sub

    Public Function ApplyChange(node As TNode, value As TAggregate, kind As ChangeKind) As Tuple(Of TNode, TAggregate, TDelta) Implements ITripleOps(Of TNode, TAggregate, TDelta).ApplyChange
        ArgumentGuard.c(node, StringTable.a(46606))
        ' A Nothing aggregate means no change. The node is returned with Nothing as aggregate and
        ' delta, and ApplyDelta is never called.
        If value Is Nothing Then
            Return Tuple.Create(Of TNode, TAggregate, TDelta)(node, Nothing, Nothing)
        End If
        ' The node's ApplyDelta does the work. For IntTreeNode, it updates the node in place and
        ' returns that same node as Item1.
        Dim result As Tuple(Of ISummaryNode, IAggregate, IChangeDelta) = DirectCast(CObj(node), ISummaryNode).ApplyDelta(DirectCast(CObj(value), IAggregate), kind)
        Return New Tuple(Of TNode, TAggregate, TDelta)(DirectCast(CObj(result.Item1), TNode), DirectCast(CObj(result.Item2), TAggregate), DirectCast(CObj(result.Item3), TDelta))
    End Function

    Public Function GetInverse(node As TNode) As Tuple(Of ChangePair(Of TAggregate), TDelta) Implements ITripleOps(Of TNode, TAggregate, TDelta).GetInverse
        ArgumentGuard.c(node, StringTable.a(323043))
        ' Negated gives the pair of aggregates that remove the node. Only that pair and the delta
        ' are returned, with no node.
        Dim result As Tuple(Of ChangePair(Of IAggregate), IChangeDelta) = DirectCast(CObj(node), ISummaryNode).Negated()
        Return New Tuple(Of ChangePair(Of TAggregate), TDelta)(result.Item1.a(Of TAggregate)(), DirectCast(CObj(result.Item2), TDelta))
    End Function

    Public Function GetForward(node As TNode) As Tuple(Of ChangePair(Of TAggregate), TDelta) Implements ITripleOps(Of TNode, TAggregate, TDelta).GetForward
        ArgumentGuard.c(node, StringTable.a(322971))
        ' Incremented gives the aggregates that add the node, as the counterpart of GetInverse.
        Dim result As Tuple(Of ChangePair(Of IAggregate), IChangeDelta) = DirectCast(CObj(node), ISummaryNode).Incremented()
        Return New Tuple(Of ChangePair(Of TAggregate), TDelta)(result.Item1.a(Of TAggregate)(), DirectCast(CObj(result.Item2), TDelta))
    End Function

    Public Function GetBetween(source As TNode, target As TNode) As Tuple(Of TNode, ChangePair(Of TAggregate), TDelta) Implements ITripleOps(Of TNode, TAggregate, TDelta).GetBetween
        ArgumentGuard.c(source, StringTable.a(323043))
        ArgumentGuard.c(target, StringTable.a(322971))
        ' SetTo changes source to match target and returns source together with the difference.
        ' For IntTreeNode, moving from 3 to 8 yields sum deltas of 5.
        Dim result As Tuple(Of ISummaryNode, ChangePair(Of IAggregate), IChangeDelta) = DirectCast(CObj(source), ISummaryNode).SetTo(DirectCast(CObj(target), ISummaryNode))
        Return New Tuple(Of TNode, ChangePair(Of TAggregate), TDelta)(DirectCast(CObj(result.Item1), TNode), result.Item2.a(Of TAggregate)(), CType(CObj(result.Item3), TDelta))
    End Function

    Public Function IsEmptyValue(value As TAggregate) As Boolean Implements ITripleOps(Of TNode, TAggregate, TDelta).IsEmptyValue
        ' Nothing counts as empty, so callers can treat absent and all-zero aggregates alike.
        If value Is Nothing Then
            Return True
        End If
        Return DirectCast(CObj(value), IAggregate).IsEmpty
    End Function

    Public Function CombineValues(first As TAggregate, second As TAggregate) As TAggregate Implements ITripleOps(Of TNode, TAggregate, TDelta).CombineValues
        ' Nothing acts as identity on either side. Otherwise the result is first.Add(second); for
        ' CountSummary, first is changed in place and returned, so anyone holding first sees the
        ' sum.
        If first Is Nothing Then
            Return second
        End If
        If second Is Nothing Then
            Return first
        End If
        Return DirectCast(CObj(DirectCast(CObj(first), IAggregate).Add(DirectCast(CObj(second), IAggregate))), TAggregate)
    End Function

    Public Sub AddListener(node As TNode, handler As NodeHandler(Of TAggregate)) Implements TripleBinderBase(Of TNode, TAggregate, TDelta).AddListener
        ArgumentGuard.c(node, StringTable.a(46606))
        ArgumentGuard.c(handler, StringTable.a(75006))
        Dim notifying As INotifyingNode = TryCast(CObj(node), INotifyingNode)
        ' A node that does not implement INotifyingNode is ignored without error, so the handler
        ' gets no events from it.
        If notifying IsNot Nothing Then
            AddHandler notifying.c, DirectCast(CObj(handler), NodeHandler(Of IAggregate))
        End If
    End Sub

    Public Sub RemoveListener(node As TNode, handler As NodeHandler(Of TAggregate)) Implements TripleBinderBase(Of TNode, TAggregate, TDelta).RemoveListener
        ArgumentGuard.c(node, StringTable.a(46606))
        ArgumentGuard.c(handler, StringTable.a(75006))
        Dim notifying As INotifyingNode = TryCast(CObj(node), INotifyingNode)
        If notifying IsNot Nothing Then
            ' Pass the same handler that was given to AddListener. The cast returns that same
            ' delegate object, so removal matches it.
            RemoveHandler notifying.c, DirectCast(CObj(handler), NodeHandler(Of IAggregate))
        End If
    End Sub

    Public Function CombineSummaries(first As TDelta, second As TDelta) As TDelta Implements ITripleOps(Of TNode, TAggregate, TDelta).CombineSummaries
        ' Handles Nothing the same way as CombineValues. When first is an EmptySummary, the result
        ' is always first.
        If first Is Nothing Then
            Return second
        End If
        If second Is Nothing Then
            Return first
        End If
        Return DirectCast(CObj(DirectCast(CObj(first), IChangeDelta).Combine(DirectCast(CObj(second), IChangeDelta))), TDelta)
    End Function

    Public Function IsEmptySummary(summary As TDelta) As Boolean Implements TripleBinderBase(Of TNode, TAggregate, TDelta).IsEmptySummary
        ' Nothing counts as empty, matching IsEmptyValue.
        If summary Is Nothing Then
            Return True
        End If
        Return DirectCast(CObj(summary), IChangeDelta).IsEmpty
    End Function

    Private Function ITripleOps_IsEmptySummary(summary As TDelta) As Boolean Implements ITripleOps(Of TNode, TAggregate, TDelta).IsEmptySummary
        ' Lets the ITripleOps member share the public TripleBinderBase implementation, so both
        ' interfaces give the same answer.
        Return Me.IsEmptySummary(summary)
    End Function

End Class
