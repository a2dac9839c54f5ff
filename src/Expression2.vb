''' <summary>
''' A node of a filter expression: a constant, a column, or an operator over other nodes. It has a
''' value type, can be written out by a visitor (as SQL by default), and can be rewritten for a
''' table, for example to drop a double negation or to fold constant parts.
''' </summary>
Friend MustInherit Class Expression2
	Implements IOperand

	''' <summary>The visitor now writing an expression, so nested parts write with it too.</summary>
	<ThreadStatic()> Private Shared _currentVisitor As IExpressionVisitor

#Region "Type and kind"

	''' <summary>The .NET type of the expression's value.</summary>
	Public ReadOnly Property DataType As Type
		Get
			Return Me.DataTypeCore
		End Get
	End Property

	''' <summary>True when the value does not depend on a row.</summary>
	Public ReadOnly Property IsConst As Boolean
		Get
			Return Me.IsConstCore
		End Get
	End Property

	''' <summary>True when the value comes from a function called each time it is read.</summary>
	Public ReadOnly Property IsLambda As Boolean
		Get
			Return Me.IsLambdaCore
		End Get
	End Property

	Protected MustOverride ReadOnly Property DataTypeCore As Type

	Protected MustOverride ReadOnly Property IsConstCore As Boolean

	Protected Overridable ReadOnly Property IsLambdaCore As Boolean
		Get
			Return False
		End Get
	End Property

#End Region

#Region "Indexes"

	''' <summary>
	''' True when a condition of the kind on this expression can be answered from an index of the
	''' table. Rows are otherwise tested one by one.
	''' </summary>
	Default Public Overridable ReadOnly Property AnyIndexSubqueryCore(ByVal table As TableReference, ByVal kind As SearchConditionKind) As Boolean
		Get
			Return False
		End Get
	End Property

	''' <summary>True when some part of this expression can use an index of the table.</summary>
	Default Protected Overridable ReadOnly Property AnyIndexSubqueryCore(ByVal table As TableReference) As Boolean
		Get
			Return False
		End Get
	End Property

	''' <summary>True when some part of this expression can use an index of the table.</summary>
	Public Function AnyIndexSubquery(ByVal table As TableReference) As Boolean
		Return Me.AnyIndexSubqueryCore(table)
	End Function

	''' <summary>
	''' The keys of the table's rows split by whether this expression compares as the kind says
	''' with the value (for IsNull and IsNotNull the value is not used).
	''' </summary>
	Public Function BuildCondition(Of TKey)(ByVal kind As SearchConditionKind, ByVal value As Object, ByVal target As TableReference) As ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey))
		ArgumentGuard.c(target, StringTable.a(7220))
		Return target.Evaluate(Of TKey)(Me.CreateComparison(kind, value))
	End Function

	''' <summary>The same as BuildCondition.</summary>
	Public Function qv(Of TKey)(ByVal kind As SearchConditionKind, ByVal value As Object, ByVal target As TableReference) As ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey))
		Return Me.BuildCondition(Of TKey)(kind, value, target)
	End Function

	''' <summary>The condition "this expression compares as the kind says with the value".</summary>
	Protected MustOverride Function CreateComparison(ByVal kind As SearchConditionKind, ByVal value As Object) As Expression2

#End Region

#Region "Rewriting"

	''' <summary>
	''' An expression E equal to this one, or, when inverted is set to True, one whose negation is
	''' equal to this one. The base gives itself.
	''' </summary>
	Public Overridable Function RewriteWithoutNegation(ByVal table As TableReference, Optional ByRef inverted As Boolean = False) As Expression2
		inverted = False
		Return Me
	End Function

	''' <summary>
	''' This expression with its negations pushed inward; with simplify also rewritten as for no
	''' particular table. changed tells whether anything changed.
	''' </summary>
	Public Overridable Function NormalizeNegation(Optional ByVal simplify As Boolean = True, Optional ByRef changed As Boolean = False) As Expression2
		changed = False
		If simplify Then Return Me.qx(Nothing, changed)
		Return Me
	End Function

	''' <summary>This expression rewritten for the table; changed is set when the result is another expression.</summary>
	Public Function qx(ByVal table As TableReference, ByRef changed As Boolean) As Expression2
		Dim result As Expression2 = Me.RewriteForTable(table)
		changed = result IsNot Me
		Return result
	End Function

	''' <summary>This expression rewritten for the table (for no particular one when Nothing).</summary>
	Protected MustOverride Function RewriteForTable(Optional ByVal table As TableReference = Nothing) As Expression2

	''' <summary>Forgets what the expression worked out and kept.</summary>
	Public MustOverride Sub ResetState()

#End Region

#Region "Text"

	''' <summary>The text the visitor makes of this expression, in parentheses when parenthesize is True.</summary>
	Public Overloads Function ToString(ByVal visitor As IExpressionVisitor, Optional ByVal parenthesize As Boolean = False) As String Implements IOperand.ToString
		ArgumentGuard.c(visitor, StringTable.a(90632))
		Dim previous As IExpressionVisitor = _currentVisitor
		_currentVisitor = visitor
		Try
			Return SqlLiteralFormatter.WrapInParentheses(Me.Accept(visitor), Not parenthesize)
		Finally
			_currentVisitor = previous
		End Try
	End Function

	''' <summary>The text the visitor now writing makes of this expression; SQL when none is writing.</summary>
	Public Overloads Function ToString(ByVal parenthesize As Boolean) As String Implements IOperand.ToString
		Return Me.ToString(If(_currentVisitor, New SqlTextRenderer()), parenthesize)
	End Function

	''' <summary>The expression as SQL text.</summary>
	Public Overrides Function ToString() As String
		Return Me.ToString(False)
	End Function

	''' <summary>Asks the visitor for the text of this expression.</summary>
	Protected MustOverride Function Accept(ByVal visitor As IExpressionVisitor) As String

#End Region

End Class

''' <summary>
''' An expression that can be turned into a function of a row, and run as a query over the rows of
''' a table.
''' </summary>
Friend MustInherit Class ExecutableExpression
	Inherits Expression2

	''' <summary>True when the expression can be compiled and run.</summary>
	Public Overridable ReadOnly Property IsExecutable As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' A function giving the expression's value for a row read through source. With requireSource,
	''' source must be given; without it, source may be Nothing when no row is read.
	''' </summary>
	Public Function Compile(Of TRow)(ByVal source As ExpressionSource(Of TRow), Optional ByVal requireSource As Boolean = False) As Func(Of TRow, Object)
		If requireSource Then ArgumentGuard.c(source, StringTable.a(324250))
		Return Me.CompileSelector(Of TRow)(source)
	End Function

	''' <summary>The same as Compile.</summary>
	Public Function qy(Of TRow)(ByVal source As ExpressionSource(Of TRow), Optional ByVal requireSource As Boolean = False) As Func(Of TRow, Object)
		Return Me.Compile(Of TRow)(source, requireSource)
	End Function

	''' <summary>
	''' The keys of the target's rows split by the expression's value: True, False or Nothing. A
	''' value that is not a Boolean counts as True.
	''' </summary>
	Public Function qs(Of TKey, TRow)(ByVal target As IQueryTarget(Of TKey, TRow), ByVal accessor As IRowAccessor(Of TKey, TRow), ByVal materialize As Boolean) As ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey))
		ArgumentGuard.c(target, StringTable.a(7220))
		ArgumentGuard.c(accessor, StringTable.a(324250))
		Return Me.RunQuery(Of TKey, TRow)(target, accessor, materialize)
	End Function

	''' <summary>Builds the function of a row that gives the expression's value.</summary>
	Protected MustOverride Function CompileSelector(Of TRow)(ByVal source As ExpressionSource(Of TRow)) As Func(Of TRow, Object)

	''' <summary>Runs the expression over the target's rows.</summary>
	Protected MustOverride Function RunQuery(Of TKey, TRow)(ByVal target As IQueryTarget(Of TKey, TRow), ByVal accessor As IRowAccessor(Of TKey, TRow), ByVal materialize As Boolean) As ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey))

End Class
