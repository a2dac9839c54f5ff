''' <summary>
''' A query of the records of a table, built step by step: the records a condition selects (all
''' for Nothing), in the table's order or as c orders them, at most d of them; j runs it.
''' </summary>
Friend NotInheritable Class TableQuery(Of T As FilterRecord)

	Private ReadOnly _table As ArchivableCollection(Of T)
	Private ReadOnly _where As Expression2
	Private _order As SortOrder = SortOrder.None
	Private _maximum As Integer = -1

	Public Sub New(ByVal table As ArchivableCollection(Of T), ByVal where As Expression2)
		ArgumentGuard.c(table, StringTable.a(7220))
		Me._table = table
		Me._where = where
	End Sub

	''' <summary>Orders the records by the table's order, or its reverse for Descending (None keeps the table's order).</summary>
	Public Function c(ByVal orderBy As SortOrder) As TableQuery(Of T)
		Me._order = orderBy
		Return Me
	End Function

	''' <summary>Keeps at most the given number of records (a negative number keeps all).</summary>
	Public Function d(ByVal maximum As Integer) As TableQuery(Of T)
		Me._maximum = maximum
		Return Me
	End Function

	''' <summary>Runs the query on the table's records.</summary>
	Public Function j() As QueryResult(Of T)
		Dim rows As IEnumerable(Of T) = Me._table.InternalTable.QueryRows(Me._where)
		If Me._order = SortOrder.Descending Then rows = rows.Reverse()
		If 0 <= Me._maximum Then rows = rows.Take(Me._maximum)
		Return New QueryResult(Of T)(rows.ToList())
	End Function

End Class
