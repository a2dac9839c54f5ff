''' <summary>
''' A set of tables of rows keyed by TKey: its tables, all or by name, the relations between them,
''' and adding rows, each to the table whose name ResolveName (cf) gives.
''' </summary>
Friend Interface IDataSet(Of TKey, TRow)
	Inherits DatabaseHandle, ISuspendable2, IDisposable

	ReadOnly Property Relations As RelationCollection(Of TKey, TRow)
	Shadows ReadOnly Property Tables As IList(Of DataTable(Of TKey, TRow))
	Shadows ReadOnly Property Tables(ByVal tableName As String) As DataTable(Of TKey, TRow)
	''' <summary>Adds the rows to their tables.</summary>
	Sub bw(ByVal rows As IEnumerable(Of TRow))
	''' <summary>The name of the table the row belongs to.</summary>
	Function cf(ByVal item As TRow) As String
	''' <summary>Finds the table with the name; False when there is none.</summary>
	Function ql(ByVal name As String, Optional ByRef table As DataTable(Of TKey, TRow) = Nothing) As Boolean

End Interface
