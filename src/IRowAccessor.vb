''' <summary>
''' Reads and writes the column values of rows: what expressions evaluate against.
''' </summary>
Friend Interface ExpressionSource(Of TRow)

	''' <summary>True when rows of this kind can be archived.</summary>
	ReadOnly Property IsArchiveImplemented As Boolean
	''' <summary>True when the row can be archived.</summary>
	Function cj(ByVal row As TRow) As Boolean
	''' <summary>The value of the column in the row.</summary>
	Function df(ByVal row As TRow, ByVal column As IColumn) As Object
	''' <summary>The columns of the row.</summary>
	Function dh(ByVal row As TRow) As IEnumerable(Of IColumn)
	''' <summary>Writes the value of the column into the row.</summary>
	Sub di(ByVal row As TRow, ByVal column As IColumn, ByVal value As Object)

End Interface

''' <summary>
''' Handles the rows of one table: their keys, copies, order, deletion and changed columns.
''' </summary>
Friend Interface IRowAccessor(Of TKey, TRow)
	Inherits ExpressionSource(Of TRow)

	''' <summary>Orders rows as the table lists them.</summary>
	ReadOnly Property Comparer As IComparer(Of TRow)
	''' <summary>The key of the row.</summary>
	Function dc(ByVal row As TRow) As TKey
	''' <summary>A copy of the row, made as the options say.</summary>
	Function de(ByVal row As TRow, ByVal options As CopyOptions) As TRow
	''' <summary>True when the row is to be deleted from the table.</summary>
	Function dj(ByVal row As TRow) As Boolean
	''' <summary>Sets the columns the row reports as changed.</summary>
	Sub dm(ByVal row As TRow, ByVal changedColumns As IColumn())
	''' <summary>The value of the column in the row.</summary>
	Function GetValue(ByVal row As TRow, ByVal column As IColumn) As Object

End Interface
