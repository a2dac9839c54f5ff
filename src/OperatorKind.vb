''' <summary>
''' The operators of a two-operand expression.
''' </summary>
Friend Enum OperatorKind
	IfEqual
	IfNotEqual
	If_GT
	If_GT_or_E
	If_LT
	If_LT_or_E
	[And]
	[Or]
	[XOr]
	Add
	Subtract
	Multiply
	Divide
	IntegerDivide
	Concat
	[In]
End Enum

''' <summary>
''' Writes a binary operator's name into messages.
''' </summary>
Friend Module OperatorNames

	''' <summary>Returns the operator's name.</summary>
	Public Function GetName(ByVal op As OperatorKind) As String
		Return [Enum].GetName(GetType(OperatorKind), op)
	End Function

End Module
