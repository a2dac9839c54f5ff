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
			If table.cx(key) Then before = table(key)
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

End Class
