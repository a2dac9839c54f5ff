''' <summary>
''' The SQL text that filters are turned into rests on these literals and operators.
''' </summary>
Public Class SqlLiteralFormatterTests

	<Fact>
	Public Sub ConstantsAreWrittenAsSqlLiterals()
		Xunit.Assert.Equal("(NULL)", SqlLiteralFormatter.FormatConstant(Nothing, GetType(String)))
		Xunit.Assert.Equal("(1234)", SqlLiteralFormatter.FormatConstant(1234, GetType(Integer)))
		Xunit.Assert.Equal("('it''s')", SqlLiteralFormatter.FormatConstant("it's", GetType(String)))
		Xunit.Assert.Equal("(TRUE)", SqlLiteralFormatter.FormatConstant(True, GetType(Boolean)))
		Xunit.Assert.Equal("('2026-03-04T05:06:07.000')", SqlLiteralFormatter.FormatConstant(New Date(2026, 3, 4, 5, 6, 7), GetType(Date)))
		Dim id As Guid = Guid.NewGuid()
		Xunit.Assert.Equal("('" & id.ToString() & "')", SqlLiteralFormatter.FormatConstant(id, GetType(Guid)))
	End Sub

	<Fact>
	Public Sub UnsupportedConstantTypesThrow()
		Xunit.Assert.Throws(Of ArgumentException)(Function() SqlLiteralFormatter.FormatConstant(1.5R, GetType(Double)))
	End Sub

	<Fact>
	Public Sub OperatorsMapToSqlSigns()
		Xunit.Assert.Equal("!=", SqlLiteralFormatter.GetKindText(OperatorKind.IfNotEqual))
		Xunit.Assert.Equal("<=", SqlLiteralFormatter.GetKindText(OperatorKind.If_LT_or_E))
		Xunit.Assert.Equal("OR", SqlLiteralFormatter.GetKindText(OperatorKind.Or))
		Xunit.Assert.Equal("IS NOT NULL", SqlLiteralFormatter.GetOperatorText(UnaryOperator.e))
		Xunit.Assert.Equal("NOT", SqlLiteralFormatter.GetOperatorText(UnaryOperator.a))
		Xunit.Assert.Throws(Of ArgumentException)(Function() SqlLiteralFormatter.GetKindText(OperatorKind.In))
	End Sub

	<Fact>
	Public Sub NamesAreBracketedAndTextWrapped()
		Xunit.Assert.Equal("[Tasks]", SqlLiteralFormatter.BracketName("Tasks"))
		Xunit.Assert.Equal("5", SqlLiteralFormatter.WrapInParentheses("5", True))
		Xunit.Assert.Null(SqlLiteralFormatter.WrapInParentheses(Nothing))
	End Sub

End Class
