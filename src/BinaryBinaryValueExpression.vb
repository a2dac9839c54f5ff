''' <summary>
''' A two-operand expression: a comparison, And, Or or XOr in three-valued logic (unknown is
''' Nothing), or arithmetic and concatenation, where an empty operand gives an empty result.
''' </summary>
Friend Class BinaryBinaryValueExpression
	Inherits ExpressionBase

	''' <summary>
	''' All four fields are ReadOnly and set only in the constructor, so Equals and GetHashCode give
	''' the same answer for the node's whole life.
	''' </summary>
	Private ReadOnly _operandA As Expression2
	Private ReadOnly _operandB As Expression2
	Private ReadOnly _operator As OperatorKind
	Private ReadOnly _dataType As Type

	Public Sub New(ByVal context As IQueryContext, ByVal operandA As Expression2, ByVal [operator] As OperatorKind, ByVal operandB As Expression2)
		MyBase.New(context)
		Me._operandA = e(operandA)
		Me._operandB = e(operandB)
		Me._operator = [operator]
		' The result type comes from the operands' data types and the operator; Nothing means the
		' pairing has no result type, and the node is refused.
		Me._dataType = DataTypeHelper.GetResultType(operandA.DataType, [operator], operandB.DataType)
		If Me._dataType Is Nothing Then
			Throw New ArgumentException(String.Format(StringTable.Get(295035), DataTypeHelper.GetTypeName(operandA.DataType), OperatorNames.GetName([operator]), DataTypeHelper.GetTypeName(operandB.DataType)))
		End If
	End Sub

	Public ReadOnly Property OperandA As Expression2
		Get
			Return Me._operandA
		End Get
	End Property

	Public ReadOnly Property OperandB As Expression2
		Get
			Return Me._operandB
		End Get
	End Property

	Public ReadOnly Property [Operator] As OperatorKind
		Get
			Return Me._operator
		End Get
	End Property

	Protected Overrides ReadOnly Property DataTypeCore As Type
		Get
			Return Me._dataType
		End Get
	End Property

	Protected Overrides ReadOnly Property IsConstCore As Boolean
		Get
			Return Me._operandA.IsConst AndAlso Me._operandB.IsConst
		End Get
	End Property

	Protected Overrides ReadOnly Property IsLambdaCore As Boolean
		Get
			Return Me._operandA.IsLambda OrElse Me._operandB.IsLambda
		End Get
	End Property

	Protected Overrides Function Render(ByVal visitor As IExpressionVisitor) As String
		Return visitor.RenderBinary(Me)
	End Function

	Protected Overrides Function sd(Of TRow)(ByVal source As ExpressionSource(Of TRow)) As Func(Of TRow, Object)
		' Each operand is compiled once here, not per row; an operand that is not an
		' ExecutableExpression makes the DirectCast throw InvalidCastException.
		Dim left As Func(Of TRow, Object) = DirectCast(Me._operandA, ExecutableExpression).Compile(Of TRow)(source)
		Dim right As Func(Of TRow, Object) = DirectCast(Me._operandB, ExecutableExpression).Compile(Of TRow)(source)
		Dim op As OperatorKind = Me._operator
		' Both operands are evaluated for every row before Apply runs, so And and Or decide the
		' result but never skip evaluating the other side.
		Return Function(row As TRow) Apply(op, left(row), right(row))
	End Function

	''' <summary>
	''' And and Or are run as the three-valued combination of their operands' queries; everything
	''' else row by row.
	''' </summary>
	Protected Overrides Function BuildFilterQuery(Of TKey, TRow)(ByVal target As IQueryTarget(Of TKey, TRow), ByVal accessor As IRowAccessor(Of TKey, TRow), ByVal flag As Boolean) As ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey))
		Select Case Me._operator
			Case OperatorKind.And
				Return TriStateLogic.And(Of TKey)(DirectCast(Me._operandA, ExecutableExpression).qs(Of TKey, TRow)(target, accessor, flag), DirectCast(Me._operandB, ExecutableExpression).qs(Of TKey, TRow)(target, accessor, flag))
			Case OperatorKind.Or
				Return TriStateLogic.Or(Of TKey)(DirectCast(Me._operandA, ExecutableExpression).qs(Of TKey, TRow)(target, accessor, flag), DirectCast(Me._operandB, ExecutableExpression).qs(Of TKey, TRow)(target, accessor, flag))
			Case Else
				Return MyBase.BuildFilterQuery(Of TKey, TRow)(target, accessor, flag)
		End Select
	End Function

	Public Overrides Function Equals(ByVal obj As Object) As Boolean
		Dim other As BinaryBinaryValueExpression = TryCast(obj, BinaryBinaryValueExpression)
		' Equality is by structure and operand order: a < b and b > a are different nodes, and so
		' are x = y and y = x.
		Return other IsNot Nothing AndAlso other._operator = Me._operator AndAlso other._operandA.Equals(Me._operandA) AndAlso other._operandB.Equals(Me._operandB)
	End Function

	Public Overrides Function GetHashCode() As Integer
		' Multiplying B's hash by 31 makes swapped operands usually hash differently; a plain Xor
		' of A and B would give both orders the same hash.
		Return Me._operator.GetHashCode() Xor Me._operandA.GetHashCode() Xor (Me._operandB.GetHashCode() * 31)
	End Function

#Region "Evaluation"

	''' <summary>Applies the operator to two values.</summary>
	Private Shared Function Apply(ByVal op As OperatorKind, ByVal a As Object, ByVal b As Object) As Object
		Select Case op
			Case OperatorKind.And
				' False wins over unknown: False And Nothing gives False, True And Nothing gives
				' Nothing, True And True gives True.
				If IsFalse(a) OrElse IsFalse(b) Then Return False
				If a Is Nothing OrElse b Is Nothing Then Return Nothing
				Return True
			Case OperatorKind.Or
				' True wins over unknown: True Or Nothing gives True, False Or Nothing gives
				' Nothing, False Or False gives False.
				If IsTrue(a) OrElse IsTrue(b) Then Return True
				If a Is Nothing OrElse b Is Nothing Then Return Nothing
				Return False
		End Select

		' For every other operator one empty side empties the result: 5 + Nothing and 5 = Nothing
		' both give Nothing, not a number or False.
		If a Is Nothing OrElse b Is Nothing Then Return Nothing

		Select Case op
			Case OperatorKind.XOr : Return CBool(a) Xor CBool(b)
			Case OperatorKind.IfEqual, OperatorKind.In : Return CompareValues(a, b) = 0
			Case OperatorKind.IfNotEqual : Return CompareValues(a, b) <> 0
			Case OperatorKind.If_GT : Return CompareValues(a, b) > 0
			Case OperatorKind.If_GT_or_E : Return CompareValues(a, b) >= 0
			Case OperatorKind.If_LT : Return CompareValues(a, b) < 0
			Case OperatorKind.If_LT_or_E : Return CompareValues(a, b) <= 0
			' Both sides become Long first, so Integer 3 + Short 4 gives Long 7.
			Case OperatorKind.Add : Return CLng(a) + CLng(b)
			Case OperatorKind.Subtract : Return CLng(a) - CLng(b)
			Case OperatorKind.Multiply : Return CLng(a) * CLng(b)
			' Both divisions stay whole numbers, as the result type is Long.
			Case OperatorKind.Divide, OperatorKind.IntegerDivide : Return CLng(a) \ CLng(b)
			Case OperatorKind.Concat : Return CStr(a) & CStr(b)
			Case Else
				Throw New InvalidOperationException(String.Format(StringTable.a(296174), OperatorNames.GetName(op)))
		End Select
	End Function

	Private Shared Function IsTrue(ByVal value As Object) As Boolean
		' Nothing is neither true nor false here, so IsTrue and IsFalse are not each other's
		' negation.
		Return value IsNot Nothing AndAlso CBool(value)
	End Function

	Private Shared Function IsFalse(ByVal value As Object) As Boolean
		Return value IsNot Nothing AndAlso Not CBool(value)
	End Function

	''' <summary>
	''' Compares two values: numbers and enum values as numbers, text by ordinal, anything else
	''' through its own comparison.
	''' </summary>
	Friend Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
		' Normalizing first lets Integer 5 and Double 5.0 both become Decimal 5 and compare as
		' equal; Comparer.Default on an Int32 and a Double would throw ArgumentException.
		a = Normalize(a)
		b = Normalize(b)
		' Ordinal comparison goes by character code with no culture or case rules, so "B" sorts
		' before "a".
		If TypeOf a Is String AndAlso TypeOf b Is String Then Return String.CompareOrdinal(CStr(a), CStr(b))
		Return System.Collections.Comparer.Default.Compare(a, b)
	End Function

	Private Shared Function Normalize(ByVal value As Object) As Object
		If TypeOf value Is [Enum] Then Return Convert.ToDecimal(value, Globalization.CultureInfo.InvariantCulture)
		' GetType needs a value, so Nothing must not reach here; Apply calls CompareValues only
		' after ruling out Nothing.
		Select Case Type.GetTypeCode(value.GetType())
			Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
				Return Convert.ToDecimal(value, Globalization.CultureInfo.InvariantCulture)
		End Select
		Return value
	End Function

#End Region

End Class
