''' <summary>
''' Turns the nodes of an expression into text, for example SQL.
''' </summary>
Friend Interface IExpressionVisitor

	Function RenderUnary(ByVal expr As IUnaryPredicate) As String
	Function RenderBinary(ByVal expr As BinaryBinaryValueExpression) As String
	Function RenderConstant(ByVal expr As ConstValueExpression) As String
	Function RenderColumnName(ByVal column As IColumn) As String

End Interface

''' <summary>
''' A part of an expression that a visitor can write out.
''' </summary>
Friend Interface IOperand

	''' <summary>The text the visitor makes of this part; in parentheses when parenthesize is True.</summary>
	Overloads Function ToString(ByVal visitor As IExpressionVisitor, Optional ByVal parenthesize As Boolean = False) As String
	''' <summary>The text the visitor now writing makes of this part (SQL when none is).</summary>
	Overloads Function ToString(ByVal parenthesize As Boolean) As String

End Interface

''' <summary>
''' A one-operand expression, as a visitor sees it.
''' </summary>
Friend Interface IUnaryPredicate

	ReadOnly Property Operand As IOperand
	ReadOnly Property [Operator] As UnaryOperator

End Interface
