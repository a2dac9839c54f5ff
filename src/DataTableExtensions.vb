Imports System.Runtime.CompilerServices

''' <summary>
''' What every table of rows offers on top of its own members: whether a key is held, and the rows
''' a foreign key lookup selects.
''' </summary>
Friend Module DataTableExtensions

	''' <summary>True when the table holds a row with the key.</summary>
	<Extension()>
	Public Function Exists(Of TKey, TRow)(ByVal table As DataTable(Of TKey, TRow), ByVal key As TKey) As Boolean
		ArgumentGuard.c(table, StringTable.a(7220))
		Return table.ContainsKey(key)
	End Function

	''' <summary>True when the table of records holds a record with the key.</summary>
	<Extension()>
	Public Function Exists(Of K As FilterRecord)(ByVal table As ArchivableCollection(Of K), ByVal key As Guid) As Boolean
		ArgumentGuard.c(table, StringTable.a(7220))
		Return table.InternalTable.ContainsKey(key)
	End Function

	''' <summary>
	''' The rows the lookup selects, in the table's order. The lookup runs anew each time the result
	''' is enumerated, with the key its delegate gives then.
	''' </summary>
	<Extension()>
	Public Iterator Function Lookup(Of TKey, TRow)(ByVal table As DataTable(Of TKey, TRow), ByVal condition As ForeignKeyLookup(Of TRow)) As IEnumerable(Of TRow)
		ArgumentGuard.c(table, StringTable.a(7220))
		ArgumentGuard.c(condition, StringTable.a(294948))
		For Each row As TRow In table.Query(condition.CreateExpression())
			Yield row
		Next
	End Function

End Module
