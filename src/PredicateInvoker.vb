''' <summary>
''' A function of a row, such as a condition or a key selector.
''' </summary>
Friend Delegate Function PredicateInvoker(Of T, TResult)(ByVal item As T) As TResult
