Imports VistaDB
Imports VistaDB.Provider

''' <summary>
''' The view of a database file that the newer upgrade steps (from version 75 on) and
''' TaskSchemaUpgrade are given, and the one object the upgrade runner hands every step. Its new
''' tables are keyed by the Guid column StringTable.a(995), and its rows are found by that key.
''' Filters and orders are SQL text ("" or Nothing for none); values are CLR values, Nothing for
''' NULL. The obfuscated members (al, [as], av...) are the names other program versions gave the
''' same operations.
''' </summary>
Friend Class SchemaEditor
	Inherits TableBuilder

	Public Sub New(ByVal connection As VistaDBConnection)
		MyBase.New(connection)
	End Sub

	''' <summary>The Guid key column of the tables of the newer steps.</summary>
	Protected Shared ReadOnly Property KeyColumn As String
		Get
			Return StringTable.a(995)
		End Get
	End Property

#Region " Tables "

	''' <summary>
	''' Creates a table keyed by the Guid column (NOT NULL, indexed). DatabaseSchema.CreateTable,
	''' which the oldest steps call, keys it by the integer identity column instead.
	''' </summary>
	Public Shadows Sub CreateTable(ByVal tableName As String)
		Dim key As New VistaDBColumn(KeyColumn, VistaDBType.UniqueIdentifier)
		key.PrimaryKey = True
		key.AllowNull = False
		Me.Connection.CreateTable(tableName, New VistaDBColumn() {key})
		Me.SetIndexed(tableName, KeyColumn, True)
	End Sub

	''' <summary>Creates a table keyed by the Guid column; see CreateTable.</summary>
	Public Sub AddTable(ByVal tableName As String)
		Me.CreateTable(tableName)
	End Sub

	''' <summary>Creates a table keyed by the Guid column; see CreateTable.</summary>
	Public Sub au(ByVal tableName As String)
		Me.CreateTable(tableName)
	End Sub

	''' <summary>Creates a table with the columns of a definition, in their order.</summary>
	Public Sub be(ByVal definition As TableDefinition2)
		ArgumentGuard.c(definition, "definition")
		Dim columns As New List(Of VistaDBColumn)
		For Each column As ColumnDefinition In definition.Columns
			Dim made As VistaDBColumn = NewColumn(column.Name, column.Type, column.AllowNull, column.DefaultValue)
			made.PrimaryKey = column.PrimaryKey
			columns.Add(made)
		Next
		Me.Connection.CreateTable(definition.Name, columns)
		For Each column As ColumnDefinition In definition.Columns
			If column.Indexed Then Me.SetIndexed(definition.Name, column.Name, True)
		Next
	End Sub

	Public Sub DropTable(ByVal tableName As String)
		Me.Connection.DropTable(tableName)
	End Sub

	Public Sub bg(ByVal tableName As String)
		Me.DropTable(tableName)
	End Sub

	Public Sub bf(ByVal oldName As String, ByVal newName As String)
		Me.Connection.RenameTable(oldName, newName)
	End Sub

#End Region

#Region " Columns "

	''' <summary>Changes a column; see TableBuilder.AlterColumnType.</summary>
	Public Sub AlterColumn(ByVal tableName As String, ByVal columnName As String, ByVal type As VistaDBType, ByVal allowNull As Boolean, ByVal defaultValue As String, ByVal indexed As Boolean, ByVal maxLength As Integer)
		Me.AlterColumnType(tableName, columnName, type, allowNull, defaultValue, indexed, maxLength)
	End Sub

	''' <summary>
	''' Makes the column be as given: adds it when the table lacks it, otherwise changes it to this
	''' definition (keeping its values). The arguments are those of AddColumn.
	''' </summary>
	Public Sub EnsureColumn(ByVal tableName As String, ByVal columnName As String, ByVal type As VistaDBType, ByVal allowNull As Boolean, ByVal defaultValue As String, ByVal indexed As Boolean, ByVal packed As Boolean)
		If Me.FindColumn(tableName, columnName) Is Nothing Then
			Me.AddColumn(tableName, columnName, type, allowNull, defaultValue, indexed, packed)
		Else
			Me.AlterColumnCore(tableName, columnName, type, allowNull, defaultValue, indexed, 0)
		End If
	End Sub

	Public Sub RenameColumn(ByVal tableName As String, ByVal oldName As String, ByVal newName As String)
		Me.Connection.RenameColumn(tableName, oldName, newName)
	End Sub

	Public Sub ao(ByVal tableName As String, ByVal oldName As String, ByVal newName As String)
		Me.RenameColumn(tableName, oldName, newName)
	End Sub

	''' <summary>Gives a column the index it has when declared indexed.</summary>
	Public Sub AddIndex(ByVal tableName As String, ByVal columnName As String)
		Me.SetIndexed(tableName, columnName, True)
	End Sub

#End Region

#Region " Rows "

	''' <summary>
	''' Reads rows: filter and order as SQL text ("" or Nothing for none), the columns to read
	''' (Nothing for all).
	''' </summary>
	Public Function GetRows(ByVal tableName As String, ByVal where As String, ByVal orderBy As String, ByVal columns As String()) As List(Of Dictionary(Of String, Object))
		Return Me.QueryRows(tableName, where, orderBy, columns)
	End Function

	''' <summary>Reads rows; see GetRows. The columns to read may come in any list.</summary>
	Public Function [as](ByVal tableName As String, ByVal where As String, ByVal orderBy As String, ByVal columns As IEnumerable(Of String)) As List(Of Dictionary(Of String, Object))
		Return Me.QueryRows(tableName, where, orderBy, columns)
	End Function

	''' <summary>
	''' The rows with the given Guid keys, in the order of the keys, each as the list of its values
	''' in the order of the columns (Nothing for all, in the table's order). A key with no row gives
	''' no entry.
	''' </summary>
	Public Function ar(ByVal tableName As String, ByVal ids As IEnumerable(Of Guid), ByVal columns As String()) As List(Of List(Of Object))
		ArgumentGuard.c(ids, "ids")
		Dim result As New List(Of List(Of Object))
		For Each id As Guid In ids
			For Each row As Dictionary(Of String, Object) In Me.RowsByKey(tableName, KeyColumn, id)
				If columns Is Nothing Then
					result.Add(row.Values.ToList())
				Else
					result.Add(columns.Select(Function(column) row(column)).ToList())
				End If
			Next
		Next
		Return result
	End Function

	''' <summary>Reads rows; the columns to read follow the order (none for all).</summary>
	Public Function SelectRows(ByVal tableName As String, ByVal where As String, ByVal orderBy As String, ByVal ParamArray columns As String()) As List(Of Dictionary(Of String, Object))
		Return Me.GetRows(tableName, where, orderBy, columns)
	End Function

	''' <summary>The Guid keys of the rows that pass the filter.</summary>
	Public Function GetIds(ByVal tableName As String, ByVal where As String) As List(Of Guid)
		Return Me.QueryRows(tableName, where, Nothing, New String() {KeyColumn}).Select(Function(row) DirectCast(row(KeyColumn), Guid)).ToList()
	End Function

	''' <summary>The Guid keys of the rows that pass the filter.</summary>
	Public Function ap(ByVal tableName As String, ByVal where As String) As List(Of Guid)
		Return Me.GetIds(tableName, where)
	End Function

	''' <summary>Adds a row; columns left out take their defaults.</summary>
	Public Sub InsertRow(ByVal tableName As String, ByVal row As Dictionary(Of String, Object))
		Me.InsertRows(tableName, New Dictionary(Of String, Object)() {row})
	End Sub

	Public Sub av(ByVal tableName As String, ByVal row As Dictionary(Of String, Object))
		Me.InsertRow(tableName, row)
	End Sub

	Public Sub av(ByVal tableName As String, ByVal rows As IEnumerable(Of Dictionary(Of String, Object)))
		Me.InsertRows(tableName, rows)
	End Sub

	''' <summary>Writes each row's values into the row whose Guid key is at the same place in ids.</summary>
	Public Sub UpdateRows(ByVal tableName As String, ByVal rows As IEnumerable(Of Dictionary(Of String, Object)), ByVal ids As IEnumerable(Of Guid))
		Me.UpdateRowsCore(tableName, rows, ids.Cast(Of Object)(), KeyColumn)
	End Sub

	''' <summary>Writes the values into the row with the Guid key.</summary>
	Public Sub UpdateRows(ByVal tableName As String, ByVal row As Dictionary(Of String, Object), ByVal id As Guid)
		Me.UpdateRows(tableName, New Dictionary(Of String, Object)() {row}, New Guid() {id})
	End Sub

	Public Sub ay(ByVal tableName As String, ByVal rows As IEnumerable(Of Dictionary(Of String, Object)), ByVal ids As IEnumerable(Of Guid))
		Me.UpdateRows(tableName, rows, ids)
	End Sub

	Public Sub ay(ByVal tableName As String, ByVal row As Dictionary(Of String, Object), ByVal id As Guid)
		Me.UpdateRows(tableName, row, id)
	End Sub

	''' <summary>Deletes the rows with the given Guid keys.</summary>
	Public Sub DeleteRows(ByVal tableName As String, ByVal ids As IEnumerable(Of Guid))
		Me.DeleteRowsCore(tableName, ids.Cast(Of Object)(), KeyColumn)
	End Sub

	Public Sub ba(ByVal tableName As String, ByVal ids As IEnumerable(Of Guid))
		Me.DeleteRows(tableName, ids)
	End Sub

#End Region

End Class
