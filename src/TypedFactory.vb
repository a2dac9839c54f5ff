''' <summary>
''' Builds expression nodes; the nodes it builds use it to build the nodes they make of themselves.
''' </summary>
Friend Class TypedFactory(Of T As Expression2)
	Implements IQueryContext

	Private Shared ReadOnly _default As New TypedFactory(Of T)()

	''' <summary>The factory the program's tables and columns build their expressions with.</summary>
	Public Shared ReadOnly Property [Default] As TypedFactory(Of T)
		Get
			Return _default
		End Get
	End Property

	Public Function CreateBinary(ByVal left As Expression2, ByVal [operator] As OperatorKind, ByVal right As Expression2) As Expression2 Implements IQueryContext.CreateBinary
		Return New BinaryBinaryValueExpression(Me, left, [operator], right)
	End Function

	''' <summary>A constant of its value's own type (Object for Nothing).</summary>
	Public Function CreateConstant(ByVal value As Object) As Expression2 Implements IQueryContext.CreateConstant
		Return New ConstValueExpression(Me, value, If(value Is Nothing, GetType(Object), value.GetType()))
	End Function

	Public Function rq(ByVal [operator] As UnaryOperator, ByVal operand As Expression2) As Expression2 Implements IQueryContext.rq
		Return New UnaryPredicate(Me, [operator], operand)
	End Function

	''' <summary>A value cell of the type, holding the value.</summary>
	Public Function CreateValueCell(ByVal dataType As Type, ByVal value As Object) As ValueCell
		Return New ValueCell(Me, dataType, value)
	End Function

End Class

''' <summary>
''' Builds the comparisons the program puts together from other expressions.
''' </summary>
Friend NotInheritable Class ExpressionBuilder

	Private Sub New()
	End Sub

	''' <summary>left = right, or left &lt;&gt; right when negate is True.</summary>
	Public Shared Function CreateEqual(ByVal left As Expression2, ByVal right As Expression2, ByVal negate As Boolean) As Expression2
		Return TypedFactory(Of Expression2).Default.CreateBinary(left, If(negate, OperatorKind.IfNotEqual, OperatorKind.IfEqual), right)
	End Function

	''' <summary>The rows first selects and second does not: first And Not second.</summary>
	Public Shared Function bh(ByVal first As Expression2, ByVal second As Expression2) As Expression2
		Dim factory As TypedFactory(Of Expression2) = TypedFactory(Of Expression2).Default
		Return factory.CreateBinary(first, OperatorKind.And, factory.rq(UnaryOperator.Not, second))
	End Function

End Class
