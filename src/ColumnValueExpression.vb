''' <summary>
''' The value of a column in the row an expression is evaluated against.
''' </summary>
Friend Class ColumnValueExpression
	Inherits ExpressionBase

	Private ReadOnly _column As IColumn

	Public Sub New(ByVal context As IQueryContext, ByVal column As IColumn)
		MyBase.New(context)
		ArgumentGuard.c(column, StringTable.a(1959))
		Me._column = column
	End Sub

	''' <summary>The column read.</summary>
	Public ReadOnly Property Column As IColumn
		Get
			Return Me._column
		End Get
	End Property

	Protected Overrides ReadOnly Property DataTypeCore As Type
		Get
			Return Me._column.DataType
		End Get
	End Property

	Protected Overrides ReadOnly Property IsConstCore As Boolean
		Get
			Return False
		End Get
	End Property

	Protected Overrides Function Render(ByVal visitor As IExpressionVisitor) As String
		Return visitor.RenderColumnName(Me._column)
	End Function

	''' <summary>Reads the column from the row; a row is needed, so source must be given.</summary>
	Protected Overrides Function sd(Of TRow)(ByVal source As ExpressionSource(Of TRow)) As Func(Of TRow, Object)
		ArgumentGuard.c(source, StringTable.a(324250))
		Dim column As IColumn = Me._column
		Return Function(row As TRow) source.df(row, column)
	End Function

	Public Overrides Function Equals(ByVal obj As Object) As Boolean
		Dim other As ColumnValueExpression = TryCast(obj, ColumnValueExpression)
		Return other IsNot Nothing AndAlso other._column.Equals(Me._column)
	End Function

	Public Overrides Function GetHashCode() As Integer
		Return Me._column.GetHashCode()
	End Function

End Class
