''' <summary>
''' A column of a table of TRow records with values of type TValue, used to build conditions:
''' column = value and column &lt;&gt; value give filters, and the column converts to the
''' expression that reads it.
''' </summary>
Friend MustInherit Class TypedColumn(Of TRow, TColumn, TValue)
	Inherits EqualityComparer2(Of TRow, TColumn, TValue, IFilter(Of TRow), Boolean?)

	Private ReadOnly _column As IColumn
	Private ReadOnly _expression As Expression2

	Protected Sub New(ByVal column As IColumn)
		ArgumentGuard.c(column, StringTable.a(1959))
		Me._column = column
		Me._expression = New ColumnValueExpression(TypedFactory(Of Expression2).Default, column)
	End Sub

	''' <summary>The column of the table.</summary>
	Public ReadOnly Property Column As IColumn
		Get
			Return Me._column
		End Get
	End Property

	''' <summary>The expression that reads the column.</summary>
	Public ReadOnly Property Expression As Expression2
		Get
			Return Me._expression
		End Get
	End Property

	Protected Function ToFilter(ByVal expression As Expression2) As IFilter(Of TRow)
		Return New boa(Of TRow, IFilter(Of TRow), Boolean?, IFilter(Of TRow), Boolean?)(expression)
	End Function

	''' <summary>column = value; for Nothing, the column is empty.</summary>
	Protected Overrides Function CreateEqual(ByVal value As TValue) As IFilter(Of TRow)
		If value Is Nothing Then Return Me.ToFilter(TypedFactory(Of Expression2).Default.rq(UnaryOperator.IsNull, Me._expression))
		Return Me.ToFilter(ExpressionBuilder.CreateEqual(Me._expression, TypedFactory(Of Expression2).Default.CreateConstant(value), False))
	End Function

	''' <summary>column &lt;&gt; value; for Nothing, the column is not empty.</summary>
	Protected Overrides Function CreateNotEqual(ByVal value As TValue) As IFilter(Of TRow)
		If value Is Nothing Then Return Me.ToFilter(TypedFactory(Of Expression2).Default.rq(UnaryOperator.IsNotNull, Me._expression))
		Return Me.ToFilter(ExpressionBuilder.CreateEqual(Me._expression, TypedFactory(Of Expression2).Default.CreateConstant(value), True))
	End Function

	Public Shared Widening Operator CType(ByVal column As TypedColumn(Of TRow, TColumn, TValue)) As Expression2
		Return column._expression
	End Operator

End Class

''' <summary>A key or reference column; it may be empty.</summary>
Friend Class GuidColumn(Of T)
	Inherits IParentFilter(Of T)

	Public Sub New(ByVal column As IColumn)
		MyBase.New(column)
	End Sub

End Class

''' <summary>A text column.</summary>
Friend Class StringColumn(Of T)
	Inherits TypedColumn(Of T, StringColumn(Of T), String)

	Public Sub New(ByVal column As IColumn)
		MyBase.New(column)
	End Sub

End Class

''' <summary>A column of whole numbers that stand for the members of an enumeration, or for a position.</summary>
Friend Class EnumColumn(Of T)
	Inherits TypedColumn(Of T, EnumColumn(Of T), Integer)

	Public Sub New(ByVal column As IColumn)
		MyBase.New(column)
	End Sub

End Class

''' <summary>An enumeration column that may be empty.</summary>
Friend Class NullableEnumColumn(Of T)
	Inherits TypedColumn(Of T, NullableEnumColumn(Of T), Integer?)

	Public Sub New(ByVal column As IColumn)
		MyBase.New(column)
	End Sub

End Class

''' <summary>A yes/no column.</summary>
Friend Class BoolColumn(Of T)
	Inherits TypedColumn(Of T, BoolColumn(Of T), Boolean)

	Public Sub New(ByVal column As IColumn)
		MyBase.New(column)
	End Sub

End Class

''' <summary>A column of long whole numbers.</summary>
Friend Class LongColumn(Of T)
	Inherits TypedColumn(Of T, LongColumn(Of T), Long)

	Public Sub New(ByVal column As IColumn)
		MyBase.New(column)
	End Sub

End Class

''' <summary>A date and time column that may be empty.</summary>
Friend Class NullableDateTimeColumn(Of T)
	Inherits TypedColumn(Of T, NullableDateTimeColumn(Of T), Date?)

	Public Sub New(ByVal column As IColumn)
		MyBase.New(column)
	End Sub

End Class

''' <summary>A date and time column.</summary>
Friend Class DateTimeColumn(Of T)
	Inherits TypedColumn(Of T, DateTimeColumn(Of T), Date)

	Public Sub New(ByVal column As IColumn)
		MyBase.New(column)
	End Sub

End Class

''' <summary>A date column that may be empty.</summary>
Friend Class DateColumn(Of T)
	Inherits TypedColumn(Of T, DateColumn(Of T), Date?)

	Public Sub New(ByVal column As IColumn)
		MyBase.New(column)
	End Sub

End Class
