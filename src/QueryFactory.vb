''' <summary>
''' Builds the expressions over the rows of one table.
''' </summary>
Friend Class QueryFactory(Of TRow)

	Private ReadOnly _context As IQueryContext
	Private ReadOnly _source As ExpressionSource(Of TRow)

	''' <summary>Expressions built in the context, read against rows through source.</summary>
	Public Sub New(ByVal context As IQueryContext, ByVal source As ExpressionSource(Of TRow))
		ArgumentGuard.c(context, StringTable.a(90632))
		Me._context = context
		Me._source = source
	End Sub

	''' <summary>The context the expressions are built in.</summary>
	Public ReadOnly Property Context As IQueryContext
		Get
			Return Me._context
		End Get
	End Property

	''' <summary>
	''' The expression as a test of a row: True, False, or Nothing when the outcome is unknown.
	''' </summary>
	Public Overridable Function td(ByVal expression As Expression2) As Func(Of TRow, Boolean?)
		ArgumentGuard.c(expression, StringTable.a(294948))
		Dim selector As Func(Of TRow, Object) = DirectCast(expression, ExecutableExpression).Compile(Of TRow)(Me._source, True)
		Return Function(row As TRow) As Boolean?
				   Dim value As Object = selector(row)
				   If value Is Nothing Then Return Nothing
				   Return CBool(value)
			   End Function
	End Function

	''' <summary>
	''' The condition on a foreign key column by which rows are found under their parent: compare
	''' it with a delegate giving the parent's key, or take IsEmpty for the rows without a parent.
	''' </summary>
	Public Function GetChildrenByForeignKey(ByVal column As IColumn) As ForeignKeyLookup(Of TRow)
		Return New ForeignKeyLookup(Of TRow)(Me._context, column)
	End Function

	''' <summary>The condition every row meets.</summary>
	Public ReadOnly Property [True] As Expression2
		Get
			Return Me._context.CreateConstant(True)
		End Get
	End Property

End Class

''' <summary>
''' The query factory of a projected table: it builds its expressions as the wrapped table's
''' factory does, since the rows are the same.
''' </summary>
Friend Class ProjectedQueryFactory(Of TRow, TSourceRow)
	Inherits QueryFactory(Of TRow)

	Private ReadOnly _sourceFactory As QueryFactory(Of TSourceRow)

	Public Sub New(ByVal source As QueryFactory(Of TSourceRow))
		MyBase.New(source.Context, Nothing)
		Me._sourceFactory = source
	End Sub

	''' <summary>The wrapped table's test, given each row as the wrapped table's row type.</summary>
	Public Overrides Function td(ByVal expression As Expression2) As Func(Of TRow, Boolean?)
		Dim test As Func(Of TSourceRow, Boolean?) = Me._sourceFactory.td(expression)
		Return Function(row As TRow) test(DirectCast(CObj(row), TSourceRow))
	End Function

End Class
