''' <summary>
''' A column of a table: where it belongs, what it holds and how it is keyed and indexed. Two
''' columns are the same when their names and table names match.
''' </summary>
Friend Interface IColumn
	Inherits IEquatable(Of IColumn)

	''' <summary>The name of the table the column belongs to.</summary>
	Property TableName As String
	''' <summary>The type of the column's values.</summary>
	Property DataType As Type
	''' <summary>The column's position in its table.</summary>
	Property Index As Integer
	Property Name As String
	''' <summary>Storage for the table's own options; see ColumnOptions.</summary>
	Property Tag As Object
	Property IsPrimaryKey As Boolean
	''' <summary>What the column refers to, if anything.</summary>
	Property ForeignKeyInfo As ColumnFormat
	''' <summary>True when the column has a search index.</summary>
	Property SearchIndex As Boolean
	Property NotNull As Boolean

End Interface

''' <summary>
''' The columns of a table, found by name, with the one primary key column and the indexed ones.
''' </summary>
Friend Interface ColumnList
	Inherits IList(Of IColumn)

	Default Overloads ReadOnly Property Item(ByVal columnName As String) As IColumn
	ReadOnly Property PrimaryKey As IColumn
	ReadOnly Property IndexedColumns As ColumnSet(Of IColumn)
	Function ContainsColumn(ByVal columnName As String) As Boolean

End Interface
