''' <summary>
''' A condition on a foreign key column of a table of TRow rows, built before the key it compares
''' with is known: column = keySource takes the key from the delegate each time the condition is
''' run (so one lookup serves every parent), IsEmpty selects the rows whose key is empty. A table
''' runs it through Lookup.
''' </summary>
Friend NotInheritable Class ForeignKeyLookup(Of TRow)

	Private ReadOnly _context As IQueryContext
	Private ReadOnly _column As IColumn
	Private ReadOnly _keySource As [Delegate]
	Private ReadOnly _isEmpty As Boolean
	Private ReadOnly _negate As Boolean

	''' <summary>The column with no key to compare with yet.</summary>
	Public Sub New(ByVal context As IQueryContext, ByVal column As IColumn)
		Me.New(context, column, Nothing, False, False)
	End Sub

	Private Sub New(ByVal context As IQueryContext, ByVal column As IColumn, ByVal keySource As [Delegate], ByVal isEmpty As Boolean, ByVal negate As Boolean)
		ArgumentGuard.c(context, StringTable.a(90632))
		ArgumentGuard.c(column, StringTable.a(1959))
		Me._context = context
		Me._column = column
		Me._keySource = keySource
		Me._isEmpty = isEmpty
		Me._negate = negate
	End Sub

	''' <summary>The column the condition reads.</summary>
	Public ReadOnly Property Column As IColumn
		Get
			Return Me._column
		End Get
	End Property

	''' <summary>The rows whose key is empty.</summary>
	Public ReadOnly Property IsEmpty As ForeignKeyLookup(Of TRow)
		Get
			Return New ForeignKeyLookup(Of TRow)(Me._context, Me._column, Nothing, True, False)
		End Get
	End Property

	''' <summary>The rows whose key equals what the delegate (taking no arguments) gives when the condition runs.</summary>
	Public Shared Operator =(ByVal lookup As ForeignKeyLookup(Of TRow), ByVal keySource As [Delegate]) As ForeignKeyLookup(Of TRow)
		ArgumentGuard.c(keySource, StringTable.a(90632))
		Return New ForeignKeyLookup(Of TRow)(lookup._context, lookup._column, keySource, False, False)
	End Operator

	''' <summary>The rows whose key differs from what the delegate gives when the condition runs.</summary>
	Public Shared Operator <>(ByVal lookup As ForeignKeyLookup(Of TRow), ByVal keySource As [Delegate]) As ForeignKeyLookup(Of TRow)
		ArgumentGuard.c(keySource, StringTable.a(90632))
		Return New ForeignKeyLookup(Of TRow)(lookup._context, lookup._column, keySource, False, True)
	End Operator

	''' <summary>The condition as an expression, with the key the delegate gives now.</summary>
	Public Function CreateExpression() As Expression2
		Dim column As Expression2 = New ColumnValueExpression(Me._context, Me._column)
		If Me._isEmpty Then Return Me._context.rq(UnaryOperator.IsNull, column)
		If Me._keySource Is Nothing Then Throw New InvalidOperationException(String.Format(StringTable.a(296412), Me.GetType().Name))
		Return ExpressionBuilder.CreateEqual(column, Me._context.CreateConstant(Me._keySource.DynamicInvoke()), Me._negate)
	End Function

End Class
