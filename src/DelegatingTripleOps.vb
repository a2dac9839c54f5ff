''' <summary>
''' Passes all triple operations on to a wrapped instance
''' </summary>
Friend Class DelegatingTripleOps(Of TItem, TAggregate, TDelta)
    Inherits DecoratorBase(Of ITripleOps(Of TItem, TAggregate, TDelta))
    Implements ITripleOps(Of TItem, TAggregate, TDelta)

    ''' <summary>
    ''' Stores inner as the decorated instance that every method below forwards to. The True flag is
    ''' handed to DecoratorBase as is.
    ''' </summary>
    Public Sub New(inner As ITripleOps(Of TItem, TAggregate, TDelta))
        MyBase.New(inner, True)
    End Sub

    ''' <summary>
    ''' Forwards unchanged. Each member is Overridable, so a subclass can intercept one operation
    ''' and leave the rest on the inner instance.
    ''' </summary>
    Public Overridable Function ApplyChange(item As TItem, value As TAggregate, kind As ChangeKind) As Tuple(Of TItem, TAggregate, TDelta) Implements ITripleOps(Of TItem, TAggregate, TDelta).ApplyChange
        Return _decorated.ApplyChange(item, value, kind)
    End Function

    ''' <summary>
    ''' Returns the inner result as is. An override that wants the inner behaviour as well must call
    ''' MyBase.
    ''' </summary>
    Public Overridable Function GetInverse(item As TItem) As Tuple(Of ChangePair(Of TAggregate), TDelta) Implements ITripleOps(Of TItem, TAggregate, TDelta).GetInverse
        Return _decorated.GetInverse(item)
    End Function

    Public Overridable Function GetForward(item As TItem) As Tuple(Of ChangePair(Of TAggregate), TDelta) Implements ITripleOps(Of TItem, TAggregate, TDelta).GetForward
        Return _decorated.GetForward(item)
    End Function

    ''' <summary>
    ''' Both items are forwarded in the same order, source first.
    ''' </summary>
    Public Overridable Function GetBetween(source As TItem, target As TItem) As Tuple(Of TItem, ChangePair(Of TAggregate), TDelta) Implements ITripleOps(Of TItem, TAggregate, TDelta).GetBetween
        Return _decorated.GetBetween(source, target)
    End Function

    ''' <summary>
    ''' IsEmptyValue and IsEmptySummary are forwarded separately, so overriding one does not change
    ''' the other.
    ''' </summary>
    Public Overridable Function IsEmptyValue(value As TAggregate) As Boolean Implements ITripleOps(Of TItem, TAggregate, TDelta).IsEmptyValue
        Return _decorated.IsEmptyValue(value)
    End Function

    Public Overridable Function IsEmptySummary(summary As TDelta) As Boolean Implements ITripleOps(Of TItem, TAggregate, TDelta).IsEmptySummary
        Return _decorated.IsEmptySummary(summary)
    End Function

    Public Overridable Function CombineValues(first As TAggregate, second As TAggregate) As TAggregate Implements ITripleOps(Of TItem, TAggregate, TDelta).CombineValues
        ' Operand order is kept because the inner instance may treat the operands differently;
        ' TripleAggregator, for example, adds second into first.
        Return _decorated.CombineValues(first, second)
    End Function

    Public Overridable Function CombineSummaries(first As TDelta, second As TDelta) As TDelta Implements ITripleOps(Of TItem, TAggregate, TDelta).CombineSummaries
        Return _decorated.CombineSummaries(first, second)
    End Function

End Class
