''' <summary>
''' Filter expressions select the rows of a table in three-valued logic: a row where a condition
''' is unknown (an empty column) is selected neither by the condition nor by its negation.
''' </summary>
Public Class FilterExpressionTests

	''' <summary>
	''' xUnit makes a new instance for each test, so each test gets its own context object.
	''' </summary>
	Private ReadOnly _context As New ConnectionContext()
	''' <summary>
	''' The factory builds the And/Or binaries and the constants that the conditions below use.
	''' </summary>
	Private ReadOnly _factory As IQueryContext = TypedFactory(Of Expression2).Default

	''' <summary>Stores rows (Column1, Column2) and gives the table.</summary>
	Private Function ConditionRows(ParamArray values As String()()) As FilterDataColumnValueTable
		Dim table As FilterDataColumnValueTable = Me._context.FilterDataColumnValue
		Dim rows As New List(Of FilterDataColumnValueRow)
		For Each pair As String() In values
			' Each row is made by the table and filled before it is added.
			Dim row As FilterDataColumnValueRow = table.CreateRow()
			row.Column1 = pair(0)
			row.Column2 = pair(1)
			rows.Add(row)
		Next
		' All rows go into the table in one AddRange call, after every field is set.
		table.InternalTable.AddRange(rows)
		Return table
	End Function

	Private Function Selected(table As FilterDataColumnValueTable, condition As Expression2) As String
		' Sorting the Column1 values makes the joined text independent of the order QueryRows
		' yields rows in; rows b then a still give "a,b".
		Return String.Join(",", table.InternalTable.QueryRows(condition).Select(Function(row) row.Column1).OrderBy(Function(name) name))
	End Function

	<Fact>
	Public Sub AndSelectsRowsMeetingBothConditions()
		Dim table = ConditionRows({"a", "x"}, {"b", "x"}, {"a", "y"})
		Dim both = (table.Columns.Column1 = "a").Expression
		' With rows (a,x), (b,x), (a,y), only the first meets both conditions, so the result is
		' "a" and one row.
		both = Me._factory.CreateBinary(both, OperatorKind.And, (table.Columns.Column2 = "x").Expression)
		Xunit.Assert.Equal("a", Selected(table, both))
		Xunit.Assert.Equal(1, table.InternalTable.QueryRows(both).Count())
	End Sub

	<Fact>
	Public Sub OrSelectsRowsMeetingEitherCondition()
		Dim table = ConditionRows({"a", "x"}, {"b", "y"}, {"c", "z"})
		' (a,x) meets the first condition, (b,y) the second, (c,z) neither, giving "a,b".
		Dim either = Me._factory.CreateBinary((table.Columns.Column1 = "a").Expression, OperatorKind.Or, (table.Columns.Column2 = "y").Expression)
		Xunit.Assert.Equal("a,b", Selected(table, either))
	End Sub

	<Fact>
	Public Sub NotLeavesRowsWithAnUnknownConditionOut()
		' Row c has no Column2, so Column2 = "x" is unknown there and NOT keeps it unknown; only
		' b, where the condition is false, is selected.
		Dim table = ConditionRows({"a", "x"}, {"b", "y"}, {"c", Nothing})
		Dim notX As New UnaryPredicate(Me._factory, UnaryOperator.Not, (table.Columns.Column2 = "x").Expression)
		Xunit.Assert.Equal("b", Selected(table, notX))
	End Sub

	<Fact>
	Public Sub IsNullSelectsEmptyColumns()
		Dim table = ConditionRows({"a", "x"}, {"b", Nothing}, {"c", Nothing})
		' IsNull takes the column itself rather than a comparison, and here empty columns are what
		' is selected: b and c.
		Dim empty As New UnaryPredicate(Me._factory, UnaryOperator.IsNull, table.Columns.Column2)
		Xunit.Assert.Equal("b,c", Selected(table, empty))
	End Sub

	<Fact>
	Public Sub InSelectsRowsWithOneOfTheValues()
		Dim table = ConditionRows({"a", "x"}, {"b", "y"}, {"c", "z"})
		' With the values x and z, rows a and c are selected.
		Dim listed As New TypedEnumerableExpression(Of String)(Me._factory, table.Columns.Column2, New String() {"x", "z"}, True)
		Xunit.Assert.Equal("a,c", Selected(table, listed))
	End Sub

	<Fact>
	Public Sub DatesCompareInTimeAndEmptyDatesStayOut()
		Dim table As FilterDataDatetimeValueTable = Me._context.FilterDataDatetimeValue
		Dim rows As New List(Of FilterDataDatetimeValue2)
		' The third row has no date; it is labelled "none", and dated rows by month and day, such
		' as "0105".
		For Each day As Date? In New Date?() {New Date(2024, 1, 5), New Date(2024, 3, 1), Nothing}
			Dim row = table.CreateRecord()
			row.Column = If(day.HasValue, day.Value.ToString("MMdd"), "none")
			row.DateValue = day
			rows.Add(row)
		Next
		table.InternalTable.AddRange(rows)
		' Only 5 January is before 1 February; 1 March is not, and the undated row is unknown, so
		' only "0105" is returned.
		Dim before = Me._factory.CreateBinary(table.Columns.DateValue, OperatorKind.If_LT, Me._factory.CreateConstant(New Date(2024, 2, 1)))
		Xunit.Assert.Equal({"0105"}, table.InternalTable.QueryRows(before).Select(Function(row) row.Column).ToArray())
		' The negation picks 1 March but still leaves out the undated row.
		Dim notBefore As New UnaryPredicate(Me._factory, UnaryOperator.Not, before)
		Xunit.Assert.Equal({"0301"}, table.InternalTable.QueryRows(notBefore).Select(Function(row) row.Column).ToArray())
	End Sub

	<Fact>
	Public Sub SqlTextNestsOperatorsInParentheses()
		Dim table = Me._context.FilterDataColumnValue
		Dim condition = Me._factory.CreateBinary((table.Columns.Column1 = "it's").Expression, OperatorKind.And,
			New UnaryPredicate(Me._factory, UnaryOperator.Not, New UnaryPredicate(Me._factory, UnaryOperator.IsNull, table.Columns.Column2)))
		Dim name1 = table.Columns.Column1.Column.Name
		Dim name2 = table.Columns.Column2.Column.Name
		' The expected text puts each operand and each operator result in its own parentheses,
		' column names in brackets, and doubles the quote in "it's" as SQL does.
		Xunit.Assert.Equal("(([" & name1 & "]=('it''s'))AND(NOT([" & name2 & "]IS NULL)))", condition.ToString(New SqlTextRenderer()))
	End Sub

	<Fact>
	Public Sub SqlTextWritesDatesAsQuotedIsoText()
		Dim table = Me._context.FilterDataDatetimeValue
		Dim condition = Me._factory.CreateBinary(Me._factory.CreateBinary(table.Columns.DateValue, OperatorKind.If_GT_or_E, Me._factory.CreateConstant(New Date(2024, 2, 1))),
			OperatorKind.Or, New UnaryPredicate(Me._factory, UnaryOperator.IsNull, table.Columns.DateValue))
		Dim name = table.Columns.DateValue.Column.Name
		' The date constant is written as quoted ISO text with three fraction digits, and IsNull
		' follows the column name with no space.
		Xunit.Assert.Equal("(([" & name & "]>=('2024-02-01T00:00:00.000'))OR([" & name & "]IS NULL))", condition.ToString(New SqlTextRenderer()))
	End Sub

End Class
