''' <summary>
''' The operators of a one-operand expression. The letters are the names the predicates use.
''' </summary>
Friend Enum UnaryOperator
	[Not] = 0
	Plus = 1
	Minus = 2
	IsNull = 3
	IsNotNull = 4
	a = [Not]
	b = Plus
	c = Minus
	d = IsNull
	e = IsNotNull
End Enum

''' <summary>
''' Writes a unary operator's name into messages.
''' </summary>
Friend Module OperatorFormatter

	''' <summary>Returns the operator's name.</summary>
	Public Function GetName(ByVal op As UnaryOperator) As String
		Select Case op
			Case UnaryOperator.Not : Return "Not"
			Case UnaryOperator.Plus : Return "Plus"
			Case UnaryOperator.Minus : Return "Minus"
			Case UnaryOperator.IsNull : Return "IsNull"
			Case UnaryOperator.IsNotNull : Return "IsNotNull"
			Case Else : Return CInt(op).ToString(Globalization.CultureInfo.InvariantCulture)
		End Select
	End Function

	''' <summary>Returns the operator's name.</summary>
	Public Function a(ByVal op As UnaryOperator) As String
		Return GetName(op)
	End Function

End Module
