''' <summary>
''' What describes a table: its name, columns, query factory, row handling, database and checks.
''' </summary>
Friend Interface ITableSchema(Of TKey, TRow)

	ReadOnly Property Name As String
	ReadOnly Property Columns As ColumnList
	ReadOnly Property QueryFactory As QueryFactory(Of TRow)
	ReadOnly Property RowManipulator As IRowAccessor(Of TKey, TRow)
	ReadOnly Property DbHandle As DatabaseHandle
	ReadOnly Property AssertQueries As IEnumerable(Of AssertQuery)
	''' <summary>A comparer ordering rows as the sort order says.</summary>
	Function da(ByVal order As SortOrder) As IComparer(Of TRow)

End Interface

''' <summary>
''' A store of rows by key: dy adds an empty row for a key, dz stores a row, ea tells whether a key
''' is held, eb fetches the row of a key and dx removes all rows.
''' </summary>
Friend Interface ITableStore(Of TKey, TRow)
	Inherits IDisposable

	ReadOnly Property Name As String
	Sub dx()
	Sub dy(ByVal key As TKey)
	Sub dz(ByVal row As TRow)
	Function ea(ByVal key As TKey) As Boolean
	Function eb(ByVal key As TKey) As TRow

End Interface
