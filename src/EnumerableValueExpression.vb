Friend Class EnumerableValueExpression
    Inherits ExpressionBase

    Private ReadOnly _isConstant As Boolean
    Private ReadOnly _operand As Expression2
    Private ReadOnly _values As IEnumerable(Of Object)
    Private ReadOnly _cell As ValueCell
    Private ReadOnly _comparison As Expression2
    Private ReadOnly _dataType As Type

    Protected Overrides ReadOnly Property DataTypeCore() As Type
        Get
            Return _dataType
        End Get
    End Property

    Protected Overrides ReadOnly Property IsConstCore() As Boolean
        Get
            Return _isConstant AndAlso _operand.IsConst
        End Get
    End Property

    Protected Overrides ReadOnly Property IsLambdaCore() As Boolean
        Get
            Return _operand.IsLambda
        End Get
    End Property

    Public Sub New(ByVal context As IQueryContext, ByVal operand As Expression2, ByVal values As IEnumerable, ByVal valueType As Type, Optional ByVal isConstant As Boolean = False)
        MyBase.New(context)
        ArgumentGuard.NotNull(operand, StringTable.Get(294948))
        ArgumentGuard.NotNull(values, StringTable.Get(295005))
        ArgumentGuard.NotNull(valueType, StringTable.Get(294986))
        _operand = operand
        _values = values.Cast(Of Object)()
        _isConstant = isConstant
        If _isConstant Then
            _values = CollectionHelper.Materialize(Of Object)(_values)
        End If
        _dataType = DataTypeHelper.GetResultType(operand.DataType, OperatorKind.In, valueType)
        If _dataType Is Nothing Then
            Throw New ArgumentException(String.Format(StringTable.Get(295035), DataTypeHelper.GetTypeName(operand.DataType), OperatorNames.GetName(OperatorKind.In), DataTypeHelper.GetTypeName(valueType)))
        End If
        _cell = DirectCast(Factory, TypedFactory(Of Expression2)).CreateValueCell(valueType, Nothing)
        _comparison = ExpressionBuilder.CreateEqual(_operand, _cell, False)
    End Sub

    Protected Overrides Function CompileSelector(Of J)(ByVal source As ExpressionSource(Of J)) As Func(Of J, Object)
        Dim comparisonSelector As Func(Of J, Object) = DirectCast(_comparison, ExecutableExpression).Compile(Of J)(source, True)
        Dim operandSelector As Func(Of J, Object) = DirectCast(_operand, ExecutableExpression).Compile(Of J)(source, True)
        Dim evaluateAnyMatch As PredicateInvoker(Of J, Boolean?) =
            Function(row As J) As Boolean?
                If operandSelector(row) Is Nothing Then
                    Return Nothing
                End If
                Dim found As Boolean? = False
                For Each item As Object In _values
                    _cell.Value = item
                    Dim comparison As Object = comparisonSelector(row)
                    Dim matched As Boolean? = If(comparison Is Nothing, Nothing, DirectCast(comparison, Boolean?))
                    found = found OrElse matched
                    If found.GetValueOrDefault() Then
                        Exit For
                    End If
                Next
                Return found
            End Function
        Return Function(row As J) CObj(evaluateAnyMatch(row))
    End Function

    Protected Overrides Function EvaluateValue() As Object
        Return Compile(Of Object)(Nothing, False).Invoke(Nothing)
    End Function

    Protected Overrides Function Render(ByVal visitor As IExpressionVisitor) As String
        Return DirectCast(CollectionHelper.Aggregate(Of Expression2)(
            _values.Select(Function(value As Object) ExpressionBuilder.CreateEqual(_operand, Factory.CreateConstant(value), False)),
            Function(left As Expression2, right As Expression2) Factory.CreateBinary(left, OperatorKind.Or, right),
            Factory.CreateConstant(False)), IOperand).ToString(visitor, False)
    End Function

    Protected Default Overrides ReadOnly Property AnyIndexSubqueryCore(ByVal table As TableReference) As Boolean
        Get
            Return _operand(table, SearchConditionKind.Equal)
        End Get
    End Property

    Protected Overrides Function BuildMembershipQuery(Of I As Structure, J)(ByVal target As IQueryTarget(Of I, J), ByVal accessor As IRowAccessor(Of I, J), ByVal flag As Boolean) As ConditionQuery(Of Boolean?, I, IConditionResult(Of I))
        If Not _operand(target, SearchConditionKind.Equal) Then
            Return MyBase.BuildMembershipQuery(Of I, J)(target, accessor, flag)
        End If
        If Not _operand(target, SearchConditionKind.IsNull) Then
            Return TriStateLogic.AnyOf(Of I)(_values.Select(Function(value As Object) _operand.BuildCondition(Of I)(SearchConditionKind.Equal, value, target)), target.AllPKs, True)
        End If
        Dim conditions As IEnumerable(Of ConditionQuery(Of Boolean?, I, IConditionResult(Of I))) =
            _values.Select(Function(value As Object) _operand.BuildCondition(Of I)(SearchConditionKind.Equal, value, target))
        Dim trueRows As New ConjunctionOperand(Of I)(TriStateLogic.SelectIfTrue(Of I)(conditions), True)
        Return New JoinedRowSource(Of I)(target.AllPKs, trueRows,
            New LazyRowSource(Of I)(
                Function() As IConditionResult(Of I)
                    If _values.Any() Then
                        Return New DisjunctionOperand(Of I)(TriStateLogic.SelectIfFalse(Of I)(conditions), True)
                    End If
                    Return TriStateLogic.IfFalse(Of I)(_operand.BuildCondition(Of I)(SearchConditionKind.IsNull, Nothing, target))
                End Function),
            New LazyRowSource(Of I)(
                Function() As IConditionResult(Of I)
                    If Not _values.Any() Then
                        Return TriStateLogic.IfTrue(Of I)(_operand.BuildCondition(Of I)(SearchConditionKind.IsNull, Nothing, target))
                    End If
                    Return LogicalOperators.Combine(Of I)(New ConjunctionOperand(Of I)(TriStateLogic.SelectIfNull(Of I)(conditions), True), trueRows)
                End Function))
    End Function

End Class
