''' <summary>
''' Builds the objects that describe changes to cached tables.
''' </summary>
Friend NotInheritable Class ReadOnlyTableFactory

	Private Sub New()
	End Sub

	''' <summary>
	''' The changes adding the rows to the table would make, worked out against the rows the table
	''' holds now: an insert, a replacement, or a delete for a row marked as deleted.
	''' </summary>
	Public Shared Function m(Of I As Structure, J)(ByVal table As CachedRowTable(Of I, J), ByVal rows As IEnumerable(Of J)) As ChangeSet2(Of I, J)
		ArgumentGuard.c(table, StringTable.a(7220))
		ArgumentGuard.c(rows, StringTable.a(52021))
		Dim manipulator As IRowAccessor(Of I, J) = table.RowManipulator
		Dim changes As New List(Of RowChange(Of I, J))()
		For Each row As J In rows
			Dim key As I = manipulator.dc(row)
			Dim before As J = Nothing
			If table.ContainsKey(key) Then before = table(key)
			Dim after As J = If(manipulator.dj(row), Nothing, manipulator.de(row, CopyOptions.b))
			If before IsNot Nothing OrElse after IsNot Nothing Then changes.Add(New RowChange(Of I, J)(before, after, table, key))
		Next
		Return New ChangeSet2(Of I, J)(changes)
	End Function

	''' <summary>
	''' The tree of the table's rows by the self-referencing column: a row's children are the rows
	''' whose column holds its key, the roots those whose column is empty.
	''' </summary>
	Public Shared Function CreateHierarchy(Of I As Structure, J)(ByVal table As DataTable(Of I, J), ByVal column As IColumn) As IChildrenSource(Of J)
		Return New ForeignKeyHierarchy(Of I, J)(table, column)
	End Function

	''' <summary>Reads the rows with the keys into the table's cache again from its storage.</summary>
	Public Shared Sub o(Of I As Structure, J)(ByVal table As CachedRowTable(Of I, J), ByVal keys As IEnumerable(Of I))
		ArgumentGuard.c(table, StringTable.a(7220))
		table.Reload(keys)
	End Sub

	''' <summary>Drops the rows the table keeps in memory; they are read again from storage on next use.</summary>
	Public Shared Sub q(Of I As Structure, J As FilterRecord)(ByVal table As ArchivableCollection(Of J))
		ArgumentGuard.c(table, StringTable.a(7220))
		table.InternalTable.Invalidate()
	End Sub

	''' <summary>The table as a read-only table over the connection.</summary>
	Public Shared Function u(Of I As Structure, J)(ByVal table As DataTable(Of I, J), ByVal connection As DbConnectionHandle) As DataTable(Of I, J)
		Return New ReadOnlyTable(Of I, J)(table, connection)
	End Function

	''' <summary>The rows of the records' table (its cache) as a read-only table.</summary>
	Public Shared Function s(Of I As Structure, J As FilterRecord)(ByVal table As ArchivableCollection(Of J)) As DataTable(Of I, J)
		ArgumentGuard.c(table, StringTable.a(7220))
		Dim rows As DataTable(Of I, J) = DirectCast(table.InternalTable, DataTable(Of I, J))
		Return ReadOnlyTableFactory.u(Of I, J)(rows, rows.DbHandle)
	End Function

	''' <summary>The rows of the table the filter selects; with readOnly no rows can be added through it.</summary>
	Public Shared Function v(Of I As Structure, J)(ByVal table As DataTable(Of I, J), ByVal filter As IFilter(Of J), ByVal [readOnly] As Boolean) As DataTable(Of I, J)
		ArgumentGuard.c(table, StringTable.a(7220))
		ArgumentGuard.c(filter, StringTable.a(294948))
		Dim filtered As DataTable(Of I, J) = New FilterTable(Of I, J)(table, filter.Expression)
		If Not [readOnly] Then Return filtered
		Return ReadOnlyTableFactory.u(Of I, J)(filtered, table.DbHandle)
	End Function

	''' <summary>
	''' The rows of the table as a tree for a task query: under the node keySelector names, in the
	''' sorter's order (see TaskQueryResult).
	''' </summary>
	Public Shared Function d(Of I As Structure, J As FilterRecord, G As Structure, F, S As {IComparer(Of J), New}, E, C)(ByVal table As DataTable(Of I, J), ByVal keySelector As Func(Of J, G), ByVal comparer As IEqualityComparer(Of G), ByVal includeTrashed As Boolean, ByVal live As Boolean) As TaskQueryResult(Of I, J, G, F, S, E, C)
		Return New TaskQueryResult(Of I, J, G, F, S, E, C)(table, keySelector, comparer, includeTrashed, live)
	End Function

End Class
