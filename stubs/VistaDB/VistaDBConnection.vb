' A stand-in for the VistaDB engine: a connection to one database file, handed on to SQLite
' (Microsoft.Data.Sqlite with the e_sqlite3 provider). Each column's declared VistaDB type, with
' its nullability, default and flags, is kept in the side table __vistadb_columns; the schema
' changes SQLite cannot make in place (alter and drop column) rebuild the table.
Imports System.Globalization
Imports System.IO
Imports Microsoft.Data.Sqlite

Namespace VistaDB.Provider

	''' <summary>
	''' An open VistaDB database file. Create or open one with CreateDatabase or OpenDatabase; run
	''' SQL with CreateCommand; change the schema with CreateTable, AddColumn, AlterColumn,
	''' DropColumn, RenameColumn, RenameTable, DropTable and CreateIndex; walk a table with
	''' OpenTable. Commands and schema changes join the transaction opened by BeginTransaction.
	''' </summary>
	Public NotInheritable Class VistaDBConnection
		Implements IDisposable

		Private Const ColumnsTable As String = "__vistadb_columns"
		Private Const RebuildTable As String = "__vistadb_rebuild"
		''' <summary>SQLite has no table without columns; a table given none holds this one.</summary>
		Private Const PlaceholderColumn As String = "__vistadb_empty"

		Private Shared ReadOnly ProviderLock As New Object()
		Private Shared _providerSet As Boolean

		Private ReadOnly _connection As SqliteConnection
		Private ReadOnly _fileName As String
		Private ReadOnly _tables As New List(Of DDA.VistaDBTable)
		Private _transaction As VistaDBTransaction
		Private _disposed As Boolean

#Region " Opening "

		''' <summary>Creates a new, empty database file and opens it. The file must not exist.</summary>
		Public Shared Function CreateDatabase(ByVal fileName As String) As VistaDBConnection
			If String.IsNullOrEmpty(fileName) Then Throw New ArgumentNullException("fileName")
			If File.Exists(fileName) Then Throw New IOException("The database file already exists: " & fileName)
			Return New VistaDBConnection(fileName, SqliteOpenMode.ReadWriteCreate)
		End Function

		''' <summary>Opens an existing database file for reading and writing.</summary>
		Public Shared Function OpenDatabase(ByVal fileName As String) As VistaDBConnection
			If String.IsNullOrEmpty(fileName) Then Throw New ArgumentNullException("fileName")
			If Not File.Exists(fileName) Then Throw New FileNotFoundException("The database file does not exist.", fileName)
			Return New VistaDBConnection(fileName, SqliteOpenMode.ReadWrite)
		End Function

		Private Sub New(ByVal fileName As String, ByVal mode As SqliteOpenMode)
			SetProvider()
			Me._fileName = Path.GetFullPath(fileName)
			Dim builder As New SqliteConnectionStringBuilder()
			builder.DataSource = Me._fileName
			builder.Mode = mode
			builder.Pooling = False
			Me._connection = New SqliteConnection(builder.ToString())
			Try
				Me._connection.Open()
				' An existing file is only read here: one that is no database fails at once, and a file
				' another program wrote stays as it is. A new file gets the side table.
				If mode = SqliteOpenMode.ReadWrite Then Me.Execute("SELECT count(*) FROM sqlite_master") Else Me.Execute("CREATE TABLE IF NOT EXISTS " & QuoteName(ColumnsTable) & " (table_name TEXT NOT NULL COLLATE NOCASE, column_name TEXT NOT NULL COLLATE NOCASE, type INTEGER NOT NULL, allow_null INTEGER NOT NULL, default_value TEXT, primary_key INTEGER NOT NULL, is_identity INTEGER NOT NULL, packed INTEGER NOT NULL, max_length INTEGER NOT NULL, PRIMARY KEY (table_name, column_name))")
			Catch ex As SqliteException
				Me._connection.Dispose()
				Throw New VistaDBException(ex)
			End Try
		End Sub

		''' <summary>Hands SQLite its native library once per process (the e_sqlite3 provider).</summary>
		Private Shared Sub SetProvider()
			SyncLock ProviderLock
				If Not _providerSet Then
					SQLitePCL.raw.SetProvider(New SQLitePCL.SQLite3Provider_e_sqlite3())
					_providerSet = True
				End If
			End SyncLock
		End Sub

		''' <summary>The full path of the database file.</summary>
		Public ReadOnly Property FileName As String
			Get
				Return Me._fileName
			End Get
		End Property

		''' <summary>
		''' A number the program keeps in the file (its schema version). A new file holds 0. Setting
		''' it inside a transaction is undone with the transaction.
		''' </summary>
		Public Property DatabaseVersion As Integer
			Get
				Return Convert.ToInt32(Me.CreateCommand("PRAGMA user_version").ExecuteScalar(), CultureInfo.InvariantCulture)
			End Get
			Set(ByVal value As Integer)
				Me.Execute("PRAGMA user_version = " & value.ToString(CultureInfo.InvariantCulture))
			End Set
		End Property

#End Region

#Region " Transactions and commands "

		''' <summary>
		''' Opens a transaction that every command, schema change and table cursor of this
		''' connection joins until it is committed or rolled back. Only one is open at a time.
		''' </summary>
		Public Function BeginTransaction() As VistaDBTransaction
			Me.EnsureOpen()
			If Me._transaction IsNot Nothing Then Throw New InvalidOperationException("A transaction is already open on this connection.")
			Me._transaction = New VistaDBTransaction(Me, Me._connection.BeginTransaction())
			Return Me._transaction
		End Function

		''' <summary>The open transaction, or Nothing.</summary>
		Public ReadOnly Property Transaction As VistaDBTransaction
			Get
				Return Me._transaction
			End Get
		End Property

		Friend Sub EndTransaction(ByVal transaction As VistaDBTransaction)
			If Me._transaction Is transaction Then Me._transaction = Nothing
		End Sub

		''' <summary>A command running the given SQL; values go in as parameters (AddParameter).</summary>
		Public Function CreateCommand(ByVal commandText As String) As VistaDBCommand
			Me.EnsureOpen()
			Dim command As SqliteCommand = Me._connection.CreateCommand()
			command.CommandText = commandText
			If Me._transaction IsNot Nothing Then command.Transaction = Me._transaction.Inner
			Return New VistaDBCommand(command)
		End Function

		''' <summary>Runs SQL whose values are given in order as @p0, @p1 and so on.</summary>
		Friend Function Execute(ByVal commandText As String, ByVal ParamArray values As Object()) As Integer
			Using command As VistaDBCommand = Me.CreateCommand(commandText)
				For i As Integer = 0 To values.Length - 1
					command.AddParameter("@p" & i.ToString(CultureInfo.InvariantCulture), values(i))
				Next
				Return command.ExecuteNonQuery()
			End Using
		End Function

		''' <summary>The first column of every row of a query whose values are @p0, @p1 and so on.</summary>
		Friend Function QueryColumn(ByVal commandText As String, ByVal ParamArray values As Object()) As List(Of Object)
			Dim result As New List(Of Object)
			Using command As VistaDBCommand = Me.CreateCommand(commandText)
				For i As Integer = 0 To values.Length - 1
					command.AddParameter("@p" & i.ToString(CultureInfo.InvariantCulture), values(i))
				Next
				Using reader As VistaDBDataReader = command.ExecuteReader()
					While reader.Read()
						result.Add(reader.GetValue(0))
					End While
				End Using
			End Using
			Return result
		End Function

		''' <summary>A table or column name quoted for SQL.</summary>
		Public Shared Function QuoteName(ByVal name As String) As String
			Return """" & name.Replace("""", """""") & """"
		End Function

#End Region

#Region " Schema "

		''' <summary>The program's tables, by name.</summary>
		Public Function GetTableNames() As IList(Of String)
			Return Me.QueryColumn("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\' AND name NOT LIKE '\_\_vistadb\_%' ESCAPE '\' ORDER BY name").Cast(Of String)().ToList()
		End Function

		Public Function TableExists(ByVal tableName As String) As Boolean
			Return Me.QueryColumn("SELECT name FROM sqlite_master WHERE type = 'table' AND name = @p0 COLLATE NOCASE", tableName).Count > 0
		End Function

		''' <summary>The columns of a table in their order in the table.</summary>
		Public Function GetColumns(ByVal tableName As String) As IList(Of VistaDBColumn)
			Me.RequireTable(tableName)
			Dim declared As New Dictionary(Of String, VistaDBColumn)(StringComparer.OrdinalIgnoreCase)
			Using command As VistaDBCommand = Me.CreateCommand("SELECT column_name, type, allow_null, default_value, primary_key, is_identity, packed, max_length FROM " & QuoteName(ColumnsTable) & " WHERE table_name = @p0")
				command.AddParameter("@p0", tableName)
				Using reader As VistaDBDataReader = command.ExecuteReader()
					While reader.Read()
						Dim column As New VistaDBColumn(CStr(reader.GetValue(0)), CType(CInt(reader.GetValue(1)), VistaDBType))
						column.AllowNull = CLng(reader.GetValue(2)) <> 0
						column.DefaultValue = CStr(reader.GetValue(3))
						column.PrimaryKey = CLng(reader.GetValue(4)) <> 0
						column.Identity = CLng(reader.GetValue(5)) <> 0
						column.Packed = CLng(reader.GetValue(6)) <> 0
						column.MaxLength = CInt(reader.GetValue(7))
						declared(column.Name) = column
					End While
				End Using
			End Using
			Dim result As New List(Of VistaDBColumn)
			Using command As VistaDBCommand = Me.CreateCommand("SELECT name, type, ""notnull"", pk FROM pragma_table_info(@p0) ORDER BY cid")
				command.AddParameter("@p0", tableName)
				Using reader As VistaDBDataReader = command.ExecuteReader()
					While reader.Read()
						Dim name As String = CStr(reader.GetValue(0))
						If name = PlaceholderColumn Then Continue While
						Dim column As VistaDBColumn = Nothing
						If Not declared.TryGetValue(name, column) Then
							' A column this stand-in did not make: its type is read from its declaration.
							Dim type As VistaDBType? = VistaDBConvert.FromTypeName(CStr(reader.GetValue(1)))
							column = New VistaDBColumn(name, If(type, VistaDBType.NText))
							column.AllowNull = CLng(reader.GetValue(2)) = 0
							column.PrimaryKey = CLng(reader.GetValue(3)) <> 0
						End If
						result.Add(column)
					End While
				End Using
			End Using
			Return result
		End Function

		''' <summary>Creates a table with the given columns (none is allowed).</summary>
		Public Sub CreateTable(ByVal tableName As String, Optional ByVal columns As IEnumerable(Of VistaDBColumn) = Nothing)
			If String.IsNullOrEmpty(tableName) Then Throw New ArgumentNullException("tableName")
			If Me.TableExists(tableName) Then Throw New VistaDBException("The table already exists: " & tableName)
			Dim list As List(Of VistaDBColumn) = If(columns Is Nothing, New List(Of VistaDBColumn), columns.ToList())
			Me.InSavepoint(Sub()
							   Me.Execute("CREATE TABLE " & QuoteName(tableName) & " (" & ColumnListSql(list) & ")")
							   Me.WriteDeclarations(tableName, list)
						   End Sub)
		End Sub

		''' <summary>Adds a column at the end of a table; existing rows get its default.</summary>
		Public Sub AddColumn(ByVal tableName As String, ByVal column As VistaDBColumn)
			Dim columns As List(Of VistaDBColumn) = Me.GetColumns(tableName).ToList()
			If IndexOfColumn(columns, column.Name) >= 0 Then Throw New VistaDBException("The column already exists: " & tableName & "." & column.Name)
			Dim sources As List(Of String) = columns.Select(Function(c) c.Name).ToList()
			columns.Add(column)
			sources.Add(Nothing)
			Me.Rebuild(tableName, columns, sources)
		End Sub

		''' <summary>Gives an existing column (found by name) a new definition; values are kept.</summary>
		Public Sub AlterColumn(ByVal tableName As String, ByVal column As VistaDBColumn)
			Dim columns As List(Of VistaDBColumn) = Me.GetColumns(tableName).ToList()
			Dim index As Integer = IndexOfColumn(columns, column.Name)
			If index < 0 Then Throw New VistaDBException("No such column: " & tableName & "." & column.Name)
			Dim sources As List(Of String) = columns.Select(Function(c) c.Name).ToList()
			columns(index) = column
			Me.Rebuild(tableName, columns, sources)
		End Sub

		''' <summary>Removes a column, with the indexes that use it.</summary>
		Public Sub DropColumn(ByVal tableName As String, ByVal columnName As String)
			Dim columns As List(Of VistaDBColumn) = Me.GetColumns(tableName).ToList()
			Dim index As Integer = IndexOfColumn(columns, columnName)
			If index < 0 Then Throw New VistaDBException("No such column: " & tableName & "." & columnName)
			columns.RemoveAt(index)
			Me.Rebuild(tableName, columns, columns.Select(Function(c) c.Name).ToList())
		End Sub

		Public Sub RenameColumn(ByVal tableName As String, ByVal oldName As String, ByVal newName As String)
			Dim columns As IList(Of VistaDBColumn) = Me.GetColumns(tableName)
			If IndexOfColumn(columns, oldName) < 0 Then Throw New VistaDBException("No such column: " & tableName & "." & oldName)
			Me.InSavepoint(Sub()
							   Me.Execute("ALTER TABLE " & QuoteName(tableName) & " RENAME COLUMN " & QuoteName(oldName) & " TO " & QuoteName(newName))
							   Me.Execute("UPDATE " & QuoteName(ColumnsTable) & " SET column_name = @p2 WHERE table_name = @p0 AND column_name = @p1", tableName, oldName, newName)
						   End Sub)
		End Sub

		Public Sub RenameTable(ByVal oldName As String, ByVal newName As String)
			Me.RequireTable(oldName)
			Me.InSavepoint(Sub()
							   Me.Execute("ALTER TABLE " & QuoteName(oldName) & " RENAME TO " & QuoteName(newName))
							   Me.Execute("UPDATE " & QuoteName(ColumnsTable) & " SET table_name = @p1 WHERE table_name = @p0", oldName, newName)
						   End Sub)
		End Sub

		Public Sub DropTable(ByVal tableName As String)
			Me.RequireTable(tableName)
			Me.InSavepoint(Sub()
							   Me.Execute("DROP TABLE " & QuoteName(tableName))
							   Me.Execute("DELETE FROM " & QuoteName(ColumnsTable) & " WHERE table_name = @p0", tableName)
						   End Sub)
		End Sub

		''' <summary>Creates an index over the given columns of a table.</summary>
		Public Sub CreateIndex(ByVal tableName As String, ByVal indexName As String, ByVal columnNames As IEnumerable(Of String), ByVal unique As Boolean)
			Me.RequireTable(tableName)
			Me.Execute("CREATE " & If(unique, "UNIQUE ", "") & "INDEX " & QuoteName(indexName) & " ON " & QuoteName(tableName) & " (" & String.Join(", ", columnNames.Select(Function(c) QuoteName(c))) & ")")
		End Sub

		Public Sub DropIndex(ByVal indexName As String)
			Me.Execute("DROP INDEX IF EXISTS " & QuoteName(indexName))
		End Sub

		''' <summary>The names of the indexes made on a table with CreateIndex.</summary>
		Public Function GetIndexNames(ByVal tableName As String) As IList(Of String)
			Return Me.QueryColumn("SELECT name FROM pragma_index_list(@p0) WHERE origin = 'c' ORDER BY name", tableName).Cast(Of String)().ToList()
		End Function

		''' <summary>A cursor over the rows of a table (VistaDB's direct data access).</summary>
		Public Function OpenTable(ByVal tableName As String) As DDA.IVistaDBTable
			Dim table As New DDA.VistaDBTable(Me, tableName, Me.GetColumns(tableName))
			Me._tables.Add(table)
			Return table
		End Function

		Friend Sub TableClosed(ByVal table As DDA.VistaDBTable)
			Me._tables.Remove(table)
		End Sub

		Private Sub RequireTable(ByVal tableName As String)
			If Not Me.TableExists(tableName) Then Throw New VistaDBException("No such table: " & tableName)
		End Sub

		Private Shared Function IndexOfColumn(ByVal columns As IList(Of VistaDBColumn), ByVal name As String) As Integer
			For i As Integer = 0 To columns.Count - 1
				If String.Equals(columns(i).Name, name, StringComparison.OrdinalIgnoreCase) Then Return i
			Next
			Return -1
		End Function

		Private Shared Function ColumnListSql(ByVal columns As IList(Of VistaDBColumn)) As String
			If columns.Count = 0 Then Return QuoteName(PlaceholderColumn) & " INTEGER"
			Return String.Join(", ", columns.Select(AddressOf ColumnSql))
		End Function

		Private Shared Function ColumnSql(ByVal column As VistaDBColumn) As String
			' SQLite numbers an INTEGER PRIMARY KEY itself: it is the row id.
			If column.Identity Then Return QuoteName(column.Name) & " INTEGER PRIMARY KEY"
			Dim sql As String = QuoteName(column.Name) & " " & VistaDBConvert.TypeName(column.Type)
			If column.PrimaryKey Then sql &= " PRIMARY KEY"
			If Not column.AllowNull Then sql &= " NOT NULL"
			Dim defaultValue As Object = VistaDBConvert.DefaultOf(column)
			If defaultValue IsNot Nothing Then sql &= " DEFAULT " & VistaDBConvert.ToLiteral(defaultValue, column.Type)
			Return sql
		End Function

		Private Sub WriteDeclarations(ByVal tableName As String, ByVal columns As IEnumerable(Of VistaDBColumn))
			Me.Execute("DELETE FROM " & QuoteName(ColumnsTable) & " WHERE table_name = @p0", tableName)
			For Each column As VistaDBColumn In columns
				Me.Execute("INSERT INTO " & QuoteName(ColumnsTable) & " (table_name, column_name, type, allow_null, default_value, primary_key, is_identity, packed, max_length) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
						   tableName, column.Name, CInt(column.Type), column.AllowNull, column.DefaultValue, column.PrimaryKey, column.Identity, column.Packed, column.MaxLength)
			Next
		End Sub

		''' <summary>
		''' Builds the table anew with the given columns, each filled from the old column named in
		''' sources (Nothing for a new column), keeps the row ids, and makes again every index whose
		''' columns are all still there. A NOT NULL column takes its default, or its type's empty
		''' value, where a row has none.
		''' </summary>
		Private Sub Rebuild(ByVal tableName As String, ByVal columns As IList(Of VistaDBColumn), ByVal sources As IList(Of String))
			Dim indexes As New List(Of Tuple(Of String, Boolean, List(Of String)))
			For Each indexName As String In Me.GetIndexNames(tableName)
				Dim unique As Boolean = CLng(Me.QueryColumn("SELECT ""unique"" FROM pragma_index_list(@p0) WHERE name = @p1", tableName, indexName)(0)) <> 0
				Dim indexColumns As List(Of String) = Me.QueryColumn("SELECT name FROM pragma_index_info(@p0) ORDER BY seqno", indexName).Select(Function(o) CStr(o)).ToList()
				indexes.Add(Tuple.Create(indexName, unique, indexColumns))
			Next
			Me.InSavepoint(
				Sub()
					Me.Execute("CREATE TABLE " & QuoteName(RebuildTable) & " (" & ColumnListSql(columns) & ")")
					If columns.Count > 0 Then
						Dim targets As New List(Of String) From {"rowid"}
						Dim values As New List(Of String) From {"rowid"}
						For i As Integer = 0 To columns.Count - 1
							Dim column As VistaDBColumn = columns(i)
							Dim fill As Object = VistaDBConvert.DefaultOf(column)
							If fill Is Nothing AndAlso Not column.AllowNull Then fill = VistaDBConvert.EmptyValue(column.Type)
							targets.Add(QuoteName(column.Name))
							If sources(i) Is Nothing Then
								values.Add(VistaDBConvert.ToLiteral(fill, column.Type))
							ElseIf column.AllowNull Then
								values.Add(QuoteName(sources(i)))
							Else
								values.Add("COALESCE(" & QuoteName(sources(i)) & ", " & VistaDBConvert.ToLiteral(fill, column.Type) & ")")
							End If
						Next
						Me.Execute("INSERT INTO " & QuoteName(RebuildTable) & " (" & String.Join(", ", targets) & ") SELECT " & String.Join(", ", values) & " FROM " & QuoteName(tableName))
					End If
					Me.Execute("DROP TABLE " & QuoteName(tableName))
					Me.Execute("ALTER TABLE " & QuoteName(RebuildTable) & " RENAME TO " & QuoteName(tableName))
					Me.WriteDeclarations(tableName, columns)
					For Each index In indexes
						Dim renamed As New List(Of String)
						For Each oldName As String In index.Item3
							Dim position As Integer = -1
							For i As Integer = 0 To sources.Count - 1
								If sources(i) IsNot Nothing AndAlso String.Equals(sources(i), oldName, StringComparison.OrdinalIgnoreCase) Then position = i
							Next
							If position < 0 Then Exit For
							renamed.Add(columns(position).Name)
						Next
						If renamed.Count = index.Item3.Count Then Me.CreateIndex(tableName, index.Item1, renamed, index.Item2)
					Next
				End Sub)
		End Sub

		''' <summary>Runs a change as one whole: on an error nothing of it stays.</summary>
		Private Sub InSavepoint(ByVal change As Action)
			Me.Execute("SAVEPOINT vistadb_change")
			Try
				change()
			Catch
				Me.Execute("ROLLBACK TO vistadb_change")
				Me.Execute("RELEASE vistadb_change")
				Throw
			End Try
			Me.Execute("RELEASE vistadb_change")
		End Sub

#End Region

		Private Sub EnsureOpen()
			If Me._disposed Then Throw New ObjectDisposedException(GetType(VistaDBConnection).Name)
		End Sub

		''' <summary>Closes the open table cursors, rolls back an open transaction and closes the file.</summary>
		Public Sub Dispose() Implements IDisposable.Dispose
			If Me._disposed Then Return
			For Each table As DDA.VistaDBTable In Me._tables.ToList()
				table.Dispose()
			Next
			If Me._transaction IsNot Nothing Then Me._transaction.Rollback()
			Me._connection.Dispose()
			Me._disposed = True
		End Sub

		Public Sub Close()
			Me.Dispose()
		End Sub

	End Class

	''' <summary>A transaction on a VistaDBConnection; disposing it without Commit rolls it back.</summary>
	Public NotInheritable Class VistaDBTransaction
		Implements IDisposable

		Private ReadOnly _owner As VistaDBConnection
		Private _inner As SqliteTransaction

		Friend Sub New(ByVal owner As VistaDBConnection, ByVal inner As SqliteTransaction)
			Me._owner = owner
			Me._inner = inner
		End Sub

		Friend ReadOnly Property Inner As SqliteTransaction
			Get
				Return Me._inner
			End Get
		End Property

		Public Sub Commit()
			If Me._inner Is Nothing Then Throw New InvalidOperationException("The transaction has already ended.")
			Me._inner.Commit()
			Me.Finish()
		End Sub

		Public Sub Rollback()
			If Me._inner Is Nothing Then Return
			Me._inner.Rollback()
			Me.Finish()
		End Sub

		Private Sub Finish()
			Me._inner.Dispose()
			Me._inner = Nothing
			Me._owner.EndTransaction(Me)
		End Sub

		Public Sub Dispose() Implements IDisposable.Dispose
			Me.Rollback()
		End Sub

	End Class

	''' <summary>An error of the database engine, a DbException as the engine's own errors are.</summary>
	Public Class VistaDBException
		Inherits Data.Common.DbException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal inner As Exception)
			MyBase.New(inner.Message, inner)
		End Sub

	End Class

End Namespace
