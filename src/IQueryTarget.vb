''' <summary>
''' A table an expression is asked about: whether it can use the table's indexes, and what a
''' condition gives over the table's rows.
''' </summary>
Friend Interface TableReference

	''' <summary>
	''' Splits the keys of the table's rows by the outcome of the condition: True, False or Nothing
	''' (unknown). TKey must be the table's key type.
	''' </summary>
	Function Evaluate(Of TKey)(ByVal condition As Expression2) As ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey))

End Interface

''' <summary>
''' The rows a query runs over: their keys, and the row of each key.
''' </summary>
Friend Interface IQueryTarget(Of TKey, TRow)
	Inherits TableReference

	''' <summary>The keys of all rows.</summary>
	ReadOnly Property AllPKs As IConditionResult(Of TKey)
	''' <summary>The row with the key.</summary>
	ReadOnly Property Row(ByVal key As TKey) As TRow

End Interface

''' <summary>
''' Where expressions come from: builds the nodes that expressions make of themselves.
''' </summary>
Friend Interface IQueryContext

	''' <summary>A two-operand expression.</summary>
	Function CreateBinary(ByVal left As Expression2, ByVal [operator] As OperatorKind, ByVal right As Expression2) As Expression2
	''' <summary>A constant.</summary>
	Function CreateConstant(ByVal value As Object) As Expression2
	''' <summary>A one-operand expression.</summary>
	Function rq(ByVal [operator] As UnaryOperator, ByVal operand As Expression2) As Expression2

End Interface
