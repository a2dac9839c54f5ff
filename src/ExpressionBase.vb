Imports System.Reflection

''' <summary>
''' The base of the expression nodes. It keeps the context that builds new nodes (Factory), and by
''' default compiles a node into a function of a row and runs it over a table row by row.
''' Subclasses override one name of each role: Accept or Render to write the node out,
''' CompileSelector or sd to compile it, BuildFilterQuery or BuildMembershipQuery to run it over
''' a table, EvaluateConstant or EvaluateValue to work out a constant value.
''' </summary>
Friend MustInherit Class ExpressionBase
	Inherits ExecutableExpression

	Private ReadOnly _context As IQueryContext
	Private _constantValue As Object
	Private _hasConstantValue As Boolean

	Public Sub New(ByVal context As IQueryContext)
		ArgumentGuard.c(context, StringTable.a(90632))
		Me._context = context
	End Sub

	''' <summary>The context that builds the nodes this node makes of itself.</summary>
	Protected ReadOnly Property Factory As IQueryContext
		Get
			Return Me._context
		End Get
	End Property

	''' <summary>Takes an operand into this node; it must exist and have a value type.</summary>
	Protected Function e(ByVal operand As Expression2) As Expression2
		ArgumentGuard.c(operand, StringTable.a(295575))
		If operand.DataType Is Nothing Then Throw New ArgumentException(StringTable.a(295567), StringTable.a(295575))
		Return operand
	End Function

	''' <summary>
	''' Fails: this node gives no True or False, so it cannot be a condition over the rows of a
	''' table.
	''' </summary>
	Protected Function se(Of TKey)() As ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey))
		Throw New InvalidOperationException(String.Format(StringTable.a(296174), DataTypeHelper.j(Me.DataType)))
	End Function

#Region "Writing out"

	Protected Overrides Function Accept(ByVal visitor As IExpressionVisitor) As String
		Return Me.Render(visitor)
	End Function

	''' <summary>The text the visitor makes of this node. A node type overrides this or Accept.</summary>
	Protected Overridable Function Render(ByVal visitor As IExpressionVisitor) As String
		Throw New NotSupportedException(String.Format(StringTable.a(296412), Me.GetType().Name))
	End Function

#End Region

#Region "Compiling"

	Protected Overrides Function CompileSelector(Of TRow)(ByVal source As ExpressionSource(Of TRow)) As Func(Of TRow, Object)
		Return Me.sd(Of TRow)(source)
	End Function

	''' <summary>The function of a row that gives this node's value. A node type overrides this or CompileSelector.</summary>
	Protected Overridable Function sd(Of TRow)(ByVal source As ExpressionSource(Of TRow)) As Func(Of TRow, Object)
		Throw New NotSupportedException(String.Format(StringTable.a(296412), Me.GetType().Name))
	End Function

	''' <summary>The value of a constant node. A node type overrides this or EvaluateValue.</summary>
	Protected Overridable Function EvaluateConstant() As Object
		Return Me.EvaluateValue()
	End Function

	''' <summary>The value of a constant node, from its compiled function with no row.</summary>
	Protected Overridable Function EvaluateValue() As Object
		Return Me.CompileSelector(Of Object)(Nothing).Invoke(Nothing)
	End Function

#End Region

#Region "Running over a table"

	Protected Overrides Function RunQuery(Of TKey, TRow)(ByVal target As IQueryTarget(Of TKey, TRow), ByVal accessor As IRowAccessor(Of TKey, TRow), ByVal materialize As Boolean) As ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey))
		Return Me.BuildFilterQuery(Of TKey, TRow)(target, accessor, materialize)
	End Function

	''' <summary>
	''' The keys of the target's rows split by this node's value. A node type overrides this or
	''' BuildMembershipQuery (the latter only sees tables whose key is a value type).
	''' </summary>
	Protected Overridable Function BuildFilterQuery(Of TKey, TRow)(ByVal target As IQueryTarget(Of TKey, TRow), ByVal accessor As IRowAccessor(Of TKey, TRow), ByVal flag As Boolean) As ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey))
		If GetType(TKey).IsValueType Then
			' BuildMembershipQuery asks for a value-type key, which an open TKey cannot promise to
			' the compiler, so it is reached through reflection.
			Dim method As MethodInfo = GetType(ExpressionBase).GetMethod("BuildMembershipQuery", BindingFlags.Instance Or BindingFlags.NonPublic)
			Try
				Return DirectCast(method.MakeGenericMethod(GetType(TKey), GetType(TRow)).Invoke(Me, New Object() {target, accessor, flag}), ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey)))
			Catch ex As TargetInvocationException
				Throw ex.InnerException
			End Try
		End If
		Return Me.EvaluateRows(Of TKey, TRow)(target, accessor, flag)
	End Function

	''' <summary>The keys of the target's rows split by this node's value, for tables with value-type keys.</summary>
	Protected Overridable Function BuildMembershipQuery(Of TKey As Structure, TRow)(ByVal target As IQueryTarget(Of TKey, TRow), ByVal accessor As IRowAccessor(Of TKey, TRow), ByVal flag As Boolean) As ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey))
		Return Me.EvaluateRows(Of TKey, TRow)(target, accessor, flag)
	End Function

	''' <summary>
	''' Tests the rows one by one: True and False go to their groups, Nothing to the unknown group,
	''' any other value counts as True. With materialize the groups are worked out at once.
	''' </summary>
	Private Function EvaluateRows(Of TKey, TRow)(ByVal target As IQueryTarget(Of TKey, TRow), ByVal accessor As IRowAccessor(Of TKey, TRow), ByVal materialize As Boolean) As ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey))
		Dim selector As Func(Of TRow, Object) = Me.CompileSelector(Of TRow)(accessor)
		Dim trueKeys As New List(Of TKey)
		Dim falseKeys As New List(Of TKey)
		Dim nullKeys As New List(Of TKey)
		Dim split As Action =
			Sub()
				For Each key As TKey In target.AllPKs
					Dim value As Object = selector(target.Row(key))
					If value Is Nothing Then
						nullKeys.Add(key)
					ElseIf TypeOf value Is Boolean AndAlso Not CBool(value) Then
						falseKeys.Add(key)
					Else
						trueKeys.Add(key)
					End If
				Next
			End Sub
		If materialize Then
			split()
			Return New JoinedRowSource(Of TKey)(target.AllPKs, LogicalOperators.m(trueKeys), LogicalOperators.m(falseKeys), LogicalOperators.m(nullKeys))
		End If
		Dim done As Boolean = False
		Dim ensureSplit As Action = Sub()
										If Not done Then
											done = True
											split()
										End If
									End Sub
		Return New JoinedRowSource(Of TKey)(target.AllPKs,
			New LazyRowSource(Of TKey)(Function() As IConditionResult(Of TKey)
										   ensureSplit()
										   Return LogicalOperators.m(trueKeys)
									   End Function),
			New LazyRowSource(Of TKey)(Function() As IConditionResult(Of TKey)
										   ensureSplit()
										   Return LogicalOperators.m(falseKeys)
									   End Function),
			New LazyRowSource(Of TKey)(Function() As IConditionResult(Of TKey)
										   ensureSplit()
										   Return LogicalOperators.m(nullKeys)
									   End Function))
	End Function

#End Region

#Region "Rewriting"

	''' <summary>
	''' A constant part becomes a plain constant, worked out once and kept until ResetState;
	''' anything else stays as it is.
	''' </summary>
	Protected Overrides Function RewriteForTable(Optional ByVal table As TableReference = Nothing) As Expression2
		If Me.IsConst AndAlso Not TypeOf Me Is ConstValueExpression Then
			If Not Me._hasConstantValue Then
				Me._constantValue = Me.EvaluateConstant()
				Me._hasConstantValue = True
			End If
			Return New ConstValueExpression(Me.Factory, Me._constantValue, Me.DataType)
		End If
		Return Me
	End Function

	''' <summary>The condition "this node compares as the kind says with the value".</summary>
	Protected Overrides Function CreateComparison(ByVal kind As SearchConditionKind, ByVal value As Object) As Expression2
		Select Case kind
			Case SearchConditionKind.IsNull
				Return Me.Factory.rq(UnaryOperator.IsNull, Me)
			Case SearchConditionKind.IsNotNull
				Return Me.Factory.rq(UnaryOperator.IsNotNull, Me)
		End Select
		Dim constant As Expression2 = Me.Factory.CreateConstant(value)
		Select Case kind
			Case SearchConditionKind.Equal : Return Me.Factory.CreateBinary(Me, OperatorKind.IfEqual, constant)
			Case SearchConditionKind.NotEqual : Return Me.Factory.CreateBinary(Me, OperatorKind.IfNotEqual, constant)
			Case SearchConditionKind.LessThan : Return Me.Factory.CreateBinary(Me, OperatorKind.If_LT, constant)
			Case SearchConditionKind.GreaterThan : Return Me.Factory.CreateBinary(Me, OperatorKind.If_GT, constant)
			Case SearchConditionKind.LessOrEqual : Return Me.Factory.CreateBinary(Me, OperatorKind.If_LT_or_E, constant)
			Case Else : Return Me.Factory.CreateBinary(Me, OperatorKind.If_GT_or_E, constant)
		End Select
	End Function

	''' <summary>Forgets the constant value worked out by RewriteForTable.</summary>
	Public Overrides Sub ResetState()
		Me._hasConstantValue = False
		Me._constantValue = Nothing
	End Sub

#End Region

End Class
