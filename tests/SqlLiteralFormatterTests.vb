''' <summary>
''' The SQL text that filters are turned into rests on these literals (strings and dates are
''' seen in FilterExpressionTests); constant types and operators SQL has no form for are refused.
''' </summary>
Public Class SqlLiteralFormatterTests

	<Fact>
	Public Sub ConstantsAreWrittenAsSqlLiterals()
		Xunit.Assert.Equal("(NULL)", SqlLiteralFormatter.FormatConstant(Nothing, GetType(String)))
		Xunit.Assert.Equal("(1234)", SqlLiteralFormatter.FormatConstant(1234, GetType(Integer)))
		Xunit.Assert.Equal("(TRUE)", SqlLiteralFormatter.FormatConstant(True, GetType(Boolean)))
		Dim id As Guid = Guid.NewGuid()
		Xunit.Assert.Equal("('" & id.ToString() & "')", SqlLiteralFormatter.FormatConstant(id, GetType(Guid)))
	End Sub

	<Fact>
	Public Sub UnsupportedConstantTypesAndOperatorsThrow()
		Xunit.Assert.Throws(Of ArgumentException)(Function() SqlLiteralFormatter.FormatConstant(1.5R, GetType(Double)))
		Xunit.Assert.Throws(Of ArgumentException)(Function() SqlLiteralFormatter.GetKindText(OperatorKind.In))
	End Sub

	<Fact>
	Public Sub NamesAreBracketedAndTextWrapped()
		Xunit.Assert.Equal("[Tasks]", SqlLiteralFormatter.BracketName("Tasks"))
		Xunit.Assert.Equal("5", SqlLiteralFormatter.WrapInParentheses("5", True))
		Xunit.Assert.Null(SqlLiteralFormatter.WrapInParentheses(Nothing))
	End Sub

End Class
