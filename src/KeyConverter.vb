Imports VistaDB.DDA
Imports VistaDB.Provider

''' <summary>
''' Finds rows by key in the tables of an open database file: a gives a table's key column, b
''' moves a table cursor to the row of a key.
''' </summary>
Friend Class KeyConverter

	Private ReadOnly _connection As VistaDBConnection

	Public Sub New(ByVal connection As VistaDBConnection)
		ArgumentGuard.c(connection, StringTable.a(7220))
		Me._connection = connection
	End Sub

	''' <summary>A cursor over the table with the name.</summary>
	Friend Function OpenTable(ByVal tableName As String) As IVistaDBTable
		Return Me._connection.OpenTable(tableName)
	End Function

	''' <summary>The name of the table's key column: its primary key, else its first column.</summary>
	Public Function a(Of TKey)(ByVal tableName As String) As String
		Dim columns As IList(Of VistaDB.VistaDBColumn) = Me._connection.GetColumns(tableName)
		For Each column As VistaDB.VistaDBColumn In columns
			If column.PrimaryKey Then Return column.Name
		Next
		Return columns(0).Name
	End Function

	''' <summary>Moves the cursor to the row whose key column holds the key; False when there is none.</summary>
	Public Function b(Of TKey)(ByVal table As IVistaDBTable, ByVal key As TKey, ByVal keyName As String) As Boolean
		ArgumentGuard.c(table, StringTable.a(7220))
		Return table.Find(keyName, key)
	End Function

End Class

''' <summary>
''' Makes the row object of a stored row.
''' </summary>
Friend Class RowReader(Of TRow)

	Private ReadOnly _read As Func(Of DataRow, TRow)

	Public Sub New(ByVal read As Func(Of DataRow, TRow))
		ArgumentGuard.c(read, StringTable.a(75006))
		Me._read = read
	End Sub

	''' <summary>The row object of the stored row.</summary>
	Public Function db(ByVal row As DataRow) As TRow
		Return Me._read.Invoke(row)
	End Function

End Class
