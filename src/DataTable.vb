''' <summary>
''' A table of rows of type TRow keyed by TKey: rows by key, queries by expression, adding and
''' replacing rows, and the table's columns, row handling and connection. (The generic name stands
''' beside System.Data's DataTable, which the project imports.)
''' </summary>
Friend Interface DataTable(Of TKey, TRow)
	Inherits IObservableTable(Of TKey, TRow), IDatabaseObject, IDisposable

	''' <summary>The rows with the keys.</summary>
	Default ReadOnly Property [Select](ByVal PKs As IEnumerable(Of TKey)) As IEnumerable(Of TRow)
	''' <summary>The row with the key.</summary>
	Default ReadOnly Property [Select](ByVal PK As TKey) As TRow
	''' <summary>The rows the expression selects (all rows for Nothing), in the table's order.</summary>
	Function Query(ByVal expression As Expression2) As IConditionResult(Of TRow)
	''' <summary>The number of rows the expression selects (all rows for Nothing).</summary>
	Function CountRows(Optional ByVal expression As Expression2 = Nothing) As Integer
	''' <summary>The keys of the rows the expression selects (all rows for Nothing).</summary>
	Function SelectKeys(Optional ByVal expression As Expression2 = Nothing) As IConditionResult(Of TKey)
	Function ContainsKey(ByVal PK As TKey) As Boolean
	''' <summary>Adds the rows, or replaces the rows with the same keys.</summary>
	Sub AddRange(ByVal rows As IEnumerable(Of TRow))
	''' <summary>A comparer ordering rows as the sort order says.</summary>
	Function CreateComparer(ByVal sortOrder As SortOrder) As IComparer(Of TRow)
	''' <summary>The row that stands for the table in the data set, if it has one.</summary>
	Function FindRow(Optional ByVal dataSet As IDataSet(Of TKey, TRow) = Nothing, Optional ByRef found As Boolean = False) As TRow
	ReadOnly Property Columns As ColumnList
	''' <summary>Builds the expressions over the table's rows.</summary>
	ReadOnly Property QueryFactory As QueryFactory(Of TRow)
	''' <summary>Handles the table's rows.</summary>
	ReadOnly Property RowManipulator As IRowAccessor(Of TKey, TRow)
	''' <summary>The connection the table reads and writes its rows through.</summary>
	Shadows ReadOnly Property DbHandle As DbConnectionHandle
	ReadOnly Property IsReadOnly As Boolean
	''' <summary>The checks the table's rows must pass.</summary>
	ReadOnly Property AssertQueries As IEnumerable(Of AssertQuery)

End Interface

''' <summary>
''' A table or other object of a database, with its name and the database it belongs to.
''' </summary>
Friend Interface IDatabaseObject

	ReadOnly Property DbHandle As DatabaseHandle
	ReadOnly Property Name As String

End Interface

''' <summary>
''' A database: the objects (tables) it holds, all or by name.
''' </summary>
Friend Interface DatabaseHandle

	ReadOnly Property Tables As IList(Of IDatabaseObject)
	ReadOnly Property Tables(ByVal tableName As String) As IDatabaseObject

End Interface
