''' <summary>
''' A condition on rows of type T, as the typed columns build it. (The generic name stands beside
''' System.Data's IFilter, which the project imports.)
''' </summary>
Friend Interface IFilter(Of T)

	''' <summary>The condition as an expression over a row.</summary>
	ReadOnly Property Expression As Expression2

End Interface

''' <summary>
''' A column that refers to another row (a parent or next sibling) and may be empty: compared with
''' a key (= or &lt;&gt;) it gives a filter. (A class, despite its name, so that the comparison
''' works on it directly.)
''' </summary>
Friend MustInherit Class IParentFilter(Of T)
	Inherits TypedColumn(Of T, IParentFilter(Of T), Guid?)

	Protected Sub New(ByVal column As IColumn)
		MyBase.New(column)
	End Sub

	''' <summary>The condition "the reference is empty".</summary>
	Public ReadOnly Property IsNull As boa(Of T, IFilter(Of T), Boolean?, IFilter(Of T), Boolean?)
		Get
			Return New boa(Of T, IFilter(Of T), Boolean?, IFilter(Of T), Boolean?)(TypedFactory(Of Expression2).Default.rq(UnaryOperator.IsNull, Me.Expression))
		End Get
	End Property

End Class

''' <summary>
''' A condition on rows of type TRow that can be combined with others through And, Or and Not, and
''' compared with a Boolean value. a gives the condition itself.
''' </summary>
Friend Class boa(Of TRow, TColumn, TValue, TFilter, TResult)
	Inherits EqualityComparer2(Of TRow, TColumn, TValue, TFilter, TResult)
	Implements IFilter(Of TRow)

	Private ReadOnly _expression As Expression2

	Public Sub New(ByVal expression As Expression2)
		ArgumentGuard.c(expression, StringTable.a(294948))
		Me._expression = expression
	End Sub

	Public ReadOnly Property Expression As Expression2 Implements IFilter(Of TRow).Expression
		Get
			Return Me._expression
		End Get
	End Property

	''' <summary>The condition itself, as a filter.</summary>
	Public Function a() As TFilter
		Return Me.ToFilter(Me._expression)
	End Function

	Private Function ToFilter(ByVal expression As Expression2) As TFilter
		Return DirectCast(CObj(New boa(Of TRow, TColumn, TValue, TFilter, TResult)(expression)), TFilter)
	End Function

	Private Shared ReadOnly Property Factory As IQueryContext
		Get
			Return TypedFactory(Of Expression2).Default
		End Get
	End Property

	Protected Overrides Function CreateEqual(ByVal value As TValue) As TFilter
		Return Me.ToFilter(ExpressionBuilder.CreateEqual(Me._expression, Factory.CreateConstant(value), False))
	End Function

	Protected Overrides Function CreateNotEqual(ByVal value As TValue) As TFilter
		Return Me.ToFilter(ExpressionBuilder.CreateEqual(Me._expression, Factory.CreateConstant(value), True))
	End Function

	Public Shared Operator And(ByVal left As boa(Of TRow, TColumn, TValue, TFilter, TResult), ByVal right As boa(Of TRow, TColumn, TValue, TFilter, TResult)) As TFilter
		Return left.ToFilter(Factory.CreateBinary(left._expression, OperatorKind.And, right._expression))
	End Operator

	Public Shared Operator Or(ByVal left As boa(Of TRow, TColumn, TValue, TFilter, TResult), ByVal right As boa(Of TRow, TColumn, TValue, TFilter, TResult)) As TFilter
		Return left.ToFilter(Factory.CreateBinary(left._expression, OperatorKind.Or, right._expression))
	End Operator

	Public Shared Operator Not(ByVal operand As boa(Of TRow, TColumn, TValue, TFilter, TResult)) As TFilter
		Return operand.ToFilter(Factory.rq(UnaryOperator.Not, operand._expression))
	End Operator

End Class
