''' <summary>
''' Answers questions about the .NET types that expressions carry.
''' </summary>
Friend Module DataTypeHelper

	''' <summary>Returns the short name of the type; a nullable type gets a question mark.</summary>
	Public Function ShortName(ByVal type As Type) As String
		If type Is Nothing Then Return "Nothing"
		Dim inner As Type = Nullable.GetUnderlyingType(type)
		If inner IsNot Nothing Then Return inner.Name & "?"
		Return type.Name
	End Function

	''' <summary>Returns the short name of the type; a nullable type gets a question mark.</summary>
	Public Function GetTypeName(ByVal type As Type) As String
		Return ShortName(type)
	End Function

	''' <summary>Returns the short name of the type; a nullable type gets a question mark.</summary>
	Public Function j(ByVal type As Type) As String
		Return ShortName(type)
	End Function

	''' <summary>True when a value of the type may be Nothing.</summary>
	Public Function d(ByVal type As Type) As Boolean
		Return type Is Nothing OrElse Not type.IsValueType OrElse Nullable.GetUnderlyingType(type) IsNot Nothing
	End Function

	''' <summary>True when a value of the first type may be stored where the second type is expected.</summary>
	Public Function c(ByVal valueType As Type, ByVal targetType As Type) As Boolean
		If targetType Is Nothing OrElse valueType Is Nothing Then Return False
		If targetType.IsAssignableFrom(valueType) Then Return True
		Dim inner As Type = Nullable.GetUnderlyingType(targetType)
		Return inner IsNot Nothing AndAlso inner.IsAssignableFrom(valueType)
	End Function

	''' <summary>Returns the type of a unary operator's result on an operand of the given type, or Nothing when the operator can't take it.</summary>
	Public Function g(ByVal op As UnaryOperator, ByVal operandType As Type) As Type
		Select Case op
			Case UnaryOperator.IsNull, UnaryOperator.IsNotNull
				Return GetType(Boolean)
			Case UnaryOperator.Not
				If operandType Is GetType(Boolean) Then Return GetType(Boolean)
				If operandType Is GetType(Boolean?) OrElse operandType Is GetType(Object) Then Return GetType(Boolean?)
			Case UnaryOperator.Plus, UnaryOperator.Minus
				If operandType Is GetType(Object) Then Return GetType(Long?)
				Dim inner As Type = If(Nullable.GetUnderlyingType(operandType), operandType)
				If inner Is GetType(Short) OrElse inner Is GetType(Integer) OrElse inner Is GetType(Long) Then Return operandType
		End Select
		Return Nothing
	End Function

	''' <summary>Returns the type of a binary operator's result on operands of the given types, or Nothing when the operator can't take them.</summary>
	Public Function GetResultType(ByVal leftType As Type, ByVal op As OperatorKind, ByVal rightType As Type) As Type
		Dim leftInner As Type = If(Nullable.GetUnderlyingType(leftType), leftType)
		Dim rightInner As Type = If(Nullable.GetUnderlyingType(rightType), rightType)
		Dim comparable As Boolean = leftInner Is rightInner OrElse leftInner Is GetType(Object) OrElse rightInner Is GetType(Object) _
			OrElse (IsInteger(leftInner) AndAlso IsInteger(rightInner))
		Select Case op
			Case OperatorKind.IfEqual, OperatorKind.IfNotEqual, OperatorKind.If_GT, OperatorKind.If_GT_or_E, OperatorKind.If_LT, OperatorKind.If_LT_or_E, OperatorKind.In
				If comparable Then Return GetType(Boolean?)
			Case OperatorKind.And, OperatorKind.Or, OperatorKind.XOr
				If leftInner Is GetType(Boolean) AndAlso rightInner Is GetType(Boolean) Then Return GetType(Boolean?)
			Case OperatorKind.Concat
				If leftInner Is GetType(String) AndAlso rightInner Is GetType(String) Then Return GetType(String)
			Case Else
				If IsInteger(leftInner) AndAlso IsInteger(rightInner) Then Return GetType(Long?)
		End Select
		Return Nothing
	End Function

	Private Function IsInteger(ByVal type As Type) As Boolean
		Return type Is GetType(Short) OrElse type Is GetType(Integer) OrElse type Is GetType(Long)
	End Function

End Module
