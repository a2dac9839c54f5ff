''' <summary>
''' Supplies Select and OrderBy operators over ConditionQuery values. Each operator only wraps the
''' incoming query and its selector in a new SelectSequence or OrderedSequence object. OrderBy also
''' forwards the optional source and result comparers, which stay Nothing when omitted.
''' </summary>
Friend Module EnumerableExtensions

    Public Function [Select](Of TKey, TSource, TResult)(query As ConditionQuery(Of TKey, TSource, IEnumerable(Of TSource)), selector As Func(Of TSource, TResult)) As ConditionQuery(Of TKey, TResult, IEnumerable(Of TResult))
        Return New SelectSequence(Of TKey, TSource, TResult)(query, selector)
    End Function

    Public Function OrderBy(Of TKey, TSource, TResult)(query As ConditionQuery(Of TKey, TSource, IConditionResult(Of TSource)), selector As Func(Of TSource, TResult), Optional sourceComparer As IComparer(Of TSource) = Nothing, Optional resultComparer As IComparer(Of TResult) = Nothing) As ConditionQuery(Of TKey, TResult, IConditionResult(Of TResult))
        Return New OrderedSequence(Of TKey, TSource, TResult)(query, selector, sourceComparer, resultComparer)
    End Function

End Module
