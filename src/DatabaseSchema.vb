Imports VistaDB
Imports VistaDB.Provider

''' <summary>
''' A database file as the upgrade steps see it: schema changes and row reads and writes, made in
''' the file through the VistaDB stand-in. This is the view of the oldest steps, whose tables are
''' keyed by the integer identity column StringTable.a(7693); DatabaseSchemaContext, TableBuilder
''' and SchemaEditor extend it, and the upgrade runner hands every step one SchemaEditor, so a step
''' may cast the view it is given to a later one. A filter ("where") or order ("order by") is SQL
''' text, and "" or Nothing means none. Values go in and come out as CLR values, Nothing for NULL.
''' </summary>
Friend Class DatabaseSchema

	Private ReadOnly _connection As VistaDBConnection

	Public Sub New(ByVal connection As VistaDBConnection)
		ArgumentGuard.c(connection, "connection")
		Me._connection = connection
	End Sub

	''' <summary>The open database file.</summary>
	Public ReadOnly Property Connection As VistaDBConnection
		Get
			Return Me._connection
		End Get
	End Property

	''' <summary>The schema version stored in the file (0 for a new file).</summary>
	Public Property StoredVersion As SchemaVersion
		Get
			Return New SchemaVersion(Me._connection.DatabaseVersion)
		End Get
		Set(ByVal value As SchemaVersion)
			ArgumentGuard.c(value, "value")
			Me._connection.DatabaseVersion = value.Number
		End Set
	End Property

	''' <summary>The integer identity column of the tables of the oldest steps.</summary>
	Protected Shared ReadOnly Property IdColumn As String
		Get
			Return StringTable.a(7693)
		End Get
	End Property

#Region " Schema "

	''' <summary>Creates a table keyed by the integer identity column.</summary>
	Public Sub CreateTable(ByVal tableName As String)
		Dim id As New VistaDBColumn(IdColumn, VistaDBType.Int)
		id.PrimaryKey = True
		id.Identity = True
		id.AllowNull = False
		Me._connection.CreateTable(tableName, New VistaDBColumn() {id})
	End Sub

	''' <summary>Creates a table keyed by the integer identity column.</summary>
	Public Sub bl(ByVal tableName As String)
		Me.CreateTable(tableName)
	End Sub

	''' <summary>Creates the named index over one column.</summary>
	Public Sub CreateIndex(ByVal tableName As String, ByVal indexName As String, ByVal columnName As String)
		Me._connection.CreateIndex(tableName, indexName, New String() {columnName}, False)
	End Sub

	''' <summary>
	''' Adds a column: its type, whether it takes NULL, its default expression (Nothing for none),
	''' whether it gets an index, and VistaDB's packed flag. Existing rows get the default.
	''' </summary>
	Public Sub al(ByVal tableName As String, ByVal columnName As String, ByVal type As VistaDBType, ByVal allowNull As Boolean, ByVal defaultValue As String, ByVal indexed As Boolean, ByVal packed As Boolean)
		Dim column As VistaDBColumn = NewColumn(columnName, type, allowNull, defaultValue)
		column.Packed = packed
		Me._connection.AddColumn(tableName, column)
		Me.SetIndexed(tableName, columnName, indexed)
	End Sub

	''' <summary>Removes a column and its indexes.</summary>
	Public Sub DropColumn(ByVal tableName As String, ByVal columnName As String)
		Me._connection.DropColumn(tableName, columnName)
	End Sub

	''' <summary>Removes a column and its indexes.</summary>
	Public Sub am(ByVal tableName As String, ByVal columnName As String)
		Me.DropColumn(tableName, columnName)
	End Sub

	''' <summary>
	''' Gives an existing column a new type, nullability, default and index; values are kept (a NULL
	''' in a column made NOT NULL takes the default, or the type's empty value).
	''' </summary>
	Protected Sub AlterColumnCore(ByVal tableName As String, ByVal columnName As String, ByVal type As VistaDBType, ByVal allowNull As Boolean, ByVal defaultValue As String, ByVal indexed As Boolean, ByVal maxLength As Integer)
		Dim existing As VistaDBColumn = Me.FindColumn(tableName, columnName)
		If existing Is Nothing Then Throw New VistaDBException("No such column: " & tableName & "." & columnName)
		Dim column As VistaDBColumn = NewColumn(existing.Name, type, allowNull, defaultValue)
		column.PrimaryKey = existing.PrimaryKey
		column.Identity = existing.Identity AndAlso type = VistaDBType.Int
		column.Packed = existing.Packed
		column.MaxLength = maxLength
		Me._connection.AlterColumn(tableName, column)
		Me.SetIndexed(tableName, existing.Name, indexed)
	End Sub

	''' <summary>The column of that name, or Nothing.</summary>
	Protected Function FindColumn(ByVal tableName As String, ByVal columnName As String) As VistaDBColumn
		Return Me._connection.GetColumns(tableName).FirstOrDefault(Function(c) String.Equals(c.Name, columnName, StringComparison.OrdinalIgnoreCase))
	End Function

	Protected Shared Function NewColumn(ByVal columnName As String, ByVal type As VistaDBType, ByVal allowNull As Boolean, ByVal defaultValue As String) As VistaDBColumn
		Dim column As New VistaDBColumn(columnName, type)
		column.AllowNull = allowNull
		column.DefaultValue = defaultValue
		Return column
	End Function

	''' <summary>The name of the index a column gets when it is declared indexed.</summary>
	Protected Shared Function IndexName(ByVal tableName As String, ByVal columnName As String) As String
		Return "ix_" & tableName & "_" & columnName
	End Function

	''' <summary>Makes or removes the index a column has when it is declared indexed.</summary>
	Protected Sub SetIndexed(ByVal tableName As String, ByVal columnName As String, ByVal indexed As Boolean)
		Dim name As String = IndexName(tableName, columnName)
		Dim exists As Boolean = Me._connection.GetIndexNames(tableName).Contains(name, StringComparer.OrdinalIgnoreCase)
		If indexed AndAlso Not exists Then
			Me._connection.CreateIndex(tableName, name, New String() {columnName}, False)
		ElseIf exists AndAlso Not indexed Then
			Me._connection.DropIndex(name)
		End If
	End Sub

#End Region

#Region " Rows "

	''' <summary>The rows that pass the filter, every column.</summary>
	Public Function SelectAll(ByVal tableName As String, ByVal where As String) As List(Of Dictionary(Of String, Object))
		Return Me.QueryRows(tableName, where, Nothing, Nothing)
	End Function

	''' <summary>The rows that pass the filter, every column.</summary>
	Public Function bi(ByVal tableName As String, ByVal where As String) As List(Of Dictionary(Of String, Object))
		Return Me.SelectAll(tableName, where)
	End Function

	''' <summary>The integer ids of the rows that pass the filter, in id order.</summary>
	Public Function bh(ByVal tableName As String, ByVal where As String) As List(Of Integer)
		Return Me.QueryRows(tableName, where, VistaDBConnection.QuoteName(IdColumn), New String() {IdColumn}).Select(Function(row) CInt(row(IdColumn))).ToList()
	End Function

	''' <summary>The rows with the given integer ids, in the order of the ids.</summary>
	Public Function bj(ByVal tableName As String, ByVal ids As IEnumerable(Of Integer)) As List(Of Dictionary(Of String, Object))
		Dim result As New List(Of Dictionary(Of String, Object))
		For Each id As Integer In ids
			result.AddRange(Me.RowsByKey(tableName, IdColumn, id))
		Next
		Return result
	End Function

	''' <summary>Adds the rows; each names its columns, and columns left out take their defaults.</summary>
	Public Sub InsertRows(ByVal tableName As String, ByVal rows As IEnumerable(Of Dictionary(Of String, Object)))
		Dim columns As IList(Of VistaDBColumn) = Me._connection.GetColumns(tableName)
		For Each row As Dictionary(Of String, Object) In rows
			Me.InsertRowCore(tableName, columns, row)
		Next
	End Sub

	''' <summary>Adds the rows; each names its columns, and columns left out take their defaults.</summary>
	Public Sub bk(ByVal tableName As String, ByVal rows As IEnumerable(Of Dictionary(Of String, Object)))
		Me.InsertRows(tableName, rows)
	End Sub

	''' <summary>Writes each row's values into the row with the integer id at the same place in ids.</summary>
	Public Sub aw(ByVal tableName As String, ByVal rows As IEnumerable(Of Dictionary(Of String, Object)), ByVal ids As IEnumerable(Of Integer))
		Me.UpdateRowsCore(tableName, rows, ids.Cast(Of Object)(), IdColumn)
	End Sub

	''' <summary>Deletes the rows with the given integer ids.</summary>
	Public Sub ax(ByVal tableName As String, ByVal ids As IEnumerable(Of Integer))
		Me.DeleteRowsCore(tableName, ids.Cast(Of Object)(), IdColumn)
	End Sub

	''' <summary>
	''' Reads rows: the filter and order are SQL text ("" or Nothing for none), columns the names to
	''' read (Nothing for all).
	''' </summary>
	Protected Function QueryRows(ByVal tableName As String, ByVal where As String, ByVal orderBy As String, ByVal columns As IEnumerable(Of String)) As List(Of Dictionary(Of String, Object))
		Dim names As String = "*"
		If columns IsNot Nothing AndAlso columns.Any() Then names = String.Join(", ", columns.Select(Function(c) VistaDBConnection.QuoteName(c)))
		Dim sql As String = "SELECT " & names & " FROM " & VistaDBConnection.QuoteName(tableName)
		If Not String.IsNullOrEmpty(where) Then sql &= " WHERE " & where
		If Not String.IsNullOrEmpty(orderBy) Then sql &= " ORDER BY " & orderBy
		Using command As VistaDBCommand = Me._connection.CreateCommand(sql)
			Return ReadRows(command)
		End Using
	End Function

	''' <summary>The rows whose key column holds the key.</summary>
	Protected Function RowsByKey(ByVal tableName As String, ByVal keyColumn As String, ByVal key As Object) As List(Of Dictionary(Of String, Object))
		Dim keyType As VistaDBType = Me.ColumnType(tableName, keyColumn)
		Using command As VistaDBCommand = Me._connection.CreateCommand("SELECT * FROM " & VistaDBConnection.QuoteName(tableName) & " WHERE " & VistaDBConnection.QuoteName(keyColumn) & " = @key")
			command.AddParameter("@key", key, keyType)
			Return ReadRows(command)
		End Using
	End Function

	Private Shared Function ReadRows(ByVal command As VistaDBCommand) As List(Of Dictionary(Of String, Object))
		Dim result As New List(Of Dictionary(Of String, Object))
		Using reader As VistaDBDataReader = command.ExecuteReader()
			While reader.Read()
				result.Add(reader.GetRow())
			End While
		End Using
		Return result
	End Function

	Protected Function ColumnType(ByVal tableName As String, ByVal columnName As String) As VistaDBType
		Dim column As VistaDBColumn = Me.FindColumn(tableName, columnName)
		If column Is Nothing Then Throw New VistaDBException("No such column: " & tableName & "." & columnName)
		Return column.Type
	End Function

	Protected Sub InsertRowCore(ByVal tableName As String, ByVal columns As IList(Of VistaDBColumn), ByVal row As Dictionary(Of String, Object))
		ArgumentGuard.c(row, "row")
		If row.Count = 0 Then
			Using command As VistaDBCommand = Me._connection.CreateCommand("INSERT INTO " & VistaDBConnection.QuoteName(tableName) & " DEFAULT VALUES")
				command.ExecuteNonQuery()
			End Using
			Return
		End If
		Dim names As New List(Of String)
		Dim parameters As New List(Of String)
		Using command As VistaDBCommand = Me._connection.CreateCommand("")
			Dim i As Integer = 0
			For Each pair As KeyValuePair(Of String, Object) In row
				Dim parameter As String = "@v" & i.ToString(Globalization.CultureInfo.InvariantCulture)
				names.Add(VistaDBConnection.QuoteName(pair.Key))
				parameters.Add(parameter)
				AddValue(command, parameter, pair.Key, pair.Value, columns)
				i += 1
			Next
			command.CommandText = "INSERT INTO " & VistaDBConnection.QuoteName(tableName) & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", parameters) & ")"
			command.ExecuteNonQuery()
		End Using
	End Sub

	''' <summary>Writes each row's values into the row whose key column holds the key at the same place.</summary>
	Protected Sub UpdateRowsCore(ByVal tableName As String, ByVal rows As IEnumerable(Of Dictionary(Of String, Object)), ByVal keys As IEnumerable(Of Object), ByVal keyColumn As String)
		Dim columns As IList(Of VistaDBColumn) = Me._connection.GetColumns(tableName)
		Dim rowList As List(Of Dictionary(Of String, Object)) = rows.ToList()
		Dim keyList As List(Of Object) = keys.ToList()
		If rowList.Count <> keyList.Count Then Throw New ArgumentException("Each row needs one key.", "keys")
		For n As Integer = 0 To rowList.Count - 1
			Dim row As Dictionary(Of String, Object) = rowList(n)
			If row.Count = 0 Then Continue For
			Using command As VistaDBCommand = Me._connection.CreateCommand("")
				Dim assignments As New List(Of String)
				Dim i As Integer = 0
				For Each pair As KeyValuePair(Of String, Object) In row
					Dim parameter As String = "@v" & i.ToString(Globalization.CultureInfo.InvariantCulture)
					assignments.Add(VistaDBConnection.QuoteName(pair.Key) & " = " & parameter)
					AddValue(command, parameter, pair.Key, pair.Value, columns)
					i += 1
				Next
				AddValue(command, "@key", keyColumn, keyList(n), columns)
				command.CommandText = "UPDATE " & VistaDBConnection.QuoteName(tableName) & " SET " & String.Join(", ", assignments) & " WHERE " & VistaDBConnection.QuoteName(keyColumn) & " = @key"
				command.ExecuteNonQuery()
			End Using
		Next
	End Sub

	''' <summary>Deletes the rows whose key column holds one of the keys.</summary>
	Protected Sub DeleteRowsCore(ByVal tableName As String, ByVal keys As IEnumerable(Of Object), ByVal keyColumn As String)
		Dim keyType As VistaDBType = Me.ColumnType(tableName, keyColumn)
		For Each key As Object In keys
			Using command As VistaDBCommand = Me._connection.CreateCommand("DELETE FROM " & VistaDBConnection.QuoteName(tableName) & " WHERE " & VistaDBConnection.QuoteName(keyColumn) & " = @key")
				command.AddParameter("@key", key, keyType)
				command.ExecuteNonQuery()
			End Using
		Next
	End Sub

	''' <summary>Sets a parameter in the stored form of the named column's type.</summary>
	Private Shared Sub AddValue(ByVal command As VistaDBCommand, ByVal parameter As String, ByVal columnName As String, ByVal value As Object, ByVal columns As IList(Of VistaDBColumn))
		Dim column As VistaDBColumn = columns.FirstOrDefault(Function(c) String.Equals(c.Name, columnName, StringComparison.OrdinalIgnoreCase))
		If column Is Nothing Then
			command.AddParameter(parameter, value)
		Else
			command.AddParameter(parameter, value, column.Type)
		End If
	End Sub

#End Region

End Class
