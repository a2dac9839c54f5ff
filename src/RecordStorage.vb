Imports VistaDB.DDA
Imports VistaDB.Provider

''' <summary>
''' Where the records of one table are kept: in memory when the connection handle has no database
''' file, otherwise in the table of the same name in the file. Rows are read through the table
''' cursor (RowEnumerable), and stored with parameterised INSERT, UPDATE and DELETE statements,
''' one transaction per call. Every row handed out is a copy.
''' </summary>
Friend Class RecordStorage(Of K As FilterRecord)
	Implements DataTable(Of Guid, K)

	''' <summary>
	''' The table of records this storage serves; it supplies the name, columns, order and the
	''' reading of stored rows, so the storage keeps no schema of its own.
	''' </summary>
	Private ReadOnly _collection As ArchivableCollection(Of K)
	Private ReadOnly _handle As DbConnectionHandle
	''' <summary>
	''' Holds the records only when the handle has no connection; readers get what de makes of a
	''' kept record, not the kept object.
	''' </summary>
	Private ReadOnly _memory As New Dictionary(Of Guid, K)()
	Private ReadOnly _queryFactory As QueryFactory(Of K)
	Private _disposed As Boolean

	Public Sub New(ByVal collection As ArchivableCollection(Of K), ByVal handle As DbConnectionHandle)
		ArgumentGuard.c(collection, StringTable.a(7220))
		ArgumentGuard.c(handle, StringTable.a(7220))
		Me._collection = collection
		Me._handle = handle
		Me._queryFactory = New QueryFactory(Of K)(TypedFactory(Of Expression2).Default, collection)
	End Sub

	Private ReadOnly Property Connection As VistaDBConnection
		Get
			Return Me._handle.Connection
		End Get
	End Property

#Region "Reading"

	''' <summary>Copies of all stored records, in stored order.</summary>
	Private Function ReadAll() As IEnumerable(Of K)
		' A missing connection selects the in-memory store; ReadOne, ContainsKey, Write and Remove
		' branch on it the same way.
		If Me.Connection Is Nothing Then
			' ToList builds the list at once, so later changes to _memory do not show in a result
			' already handed out.
			Return Me._memory.Values.Select(Function(row As K) Me._collection.de(row, CopyOptions.b)).ToList()
		End If
		' Each stored row is turned into a record by the collection's ReadStoredRecord; ToList
		' reads the whole table before returning.
		Return New RowEnumerable(Of Guid, K)(Me.Name, New RowReader(Of K)(AddressOf Me._collection.ReadStoredRecord), Nothing, Nothing, New KeyConverter(Me.Connection)).ToList()
	End Function

	''' <summary>A copy of the stored record with the key, or Nothing.</summary>
	Private Function ReadOne(ByVal key As Guid) As K
		If Me.Connection Is Nothing Then
			Dim row As K = Nothing
			If Me._memory.TryGetValue(key, row) Then Return Me._collection.de(row, CopyOptions.b)
			Return Nothing
		End If
		' The key is checked first, so the enumerator below is opened only for a row that exists.
		If Not Me.ContainsKey(key) Then Return Nothing
		Using rows As IEnumerator(Of K) = New RowEnumerable(Of Guid, K)(Me.Name, New RowReader(Of K)(AddressOf Me._collection.ReadStoredRecord), Nothing, New Guid() {key}, New KeyConverter(Me.Connection)).GetEnumerator()
			rows.MoveNext()
			Return rows.Current
		End Using
	End Function

	Default Public ReadOnly Property [Select](ByVal PKs As IEnumerable(Of Guid)) As IEnumerable(Of K) Implements DataTable(Of Guid, K).Select
		Get
			' Each key goes through the single-key Select, so one missing key throws
			' KeyNotFoundException for the whole call; ToList makes that happen here rather than
			' during later enumeration.
			Return PKs.Select(Function(key As Guid) Me(key)).ToList()
		End Get
	End Property

	''' <summary>The record with the key; KeyNotFoundException when there is none.</summary>
	Default Public ReadOnly Property [Select](ByVal PK As Guid) As K Implements DataTable(Of Guid, K).Select
		Get
			Dim row As K = Me.ReadOne(PK)
			If row Is Nothing Then Throw New KeyNotFoundException(String.Format(StringTable.a(38537), Me.Name, PK))
			Return row
		End Get
	End Property

	Public Function ContainsKey(ByVal PK As Guid) As Boolean Implements DataTable(Of Guid, K).ContainsKey
		' With a database, a KeyConverter opens the table by name and looks the key up; Using
		' closes the table before the result is returned.
		If Me.Connection Is Nothing Then Return Me._memory.ContainsKey(PK)
		Dim converter As New KeyConverter(Me.Connection)
		Using table As IVistaDBTable = converter.OpenTable(Me.Name)
			Return converter.b(Of Guid)(table, PK, converter.a(Of Guid)(Me.Name))
		End Using
	End Function

	''' <summary>The records the expression selects (all for Nothing), in the table's order.</summary>
	Public Function Query(ByVal expression As Expression2) As IConditionResult(Of K) Implements DataTable(Of Guid, K).Query
		' Every record is read and then filtered in memory; the expression is compiled into a
		' delegate, not turned into SQL.
		Dim rows As IEnumerable(Of K) = Me.ReadAll()
		If expression IsNot Nothing Then
			Dim test As Func(Of K, Object) = DirectCast(expression, ExecutableExpression).Compile(Of K)(Me._collection)
			rows = rows.Where(Function(row As K)
								  Dim value As Object = test(row)
								  ' A test that gives Nothing counts as not selected, the same as
								  ' False.
								  Return value IsNot Nothing AndAlso CBool(value)
							  End Function)
		End If
		' Sorted by the collection's comparer whichever store the rows came from; OrderBy is
		' stable, so rows the comparer ranks equal keep their stored order.
		Return LogicalOperators.m(rows.OrderBy(Function(row As K) row, Me.Comparer).ToList())
	End Function

	Public Function CountRows(Optional ByVal expression As Expression2 = Nothing) As Integer Implements DataTable(Of Guid, K).CountRows
		' Counting runs the full query, reading and sorting every record.
		Return Me.Query(expression).Count()
	End Function

	Public Function SelectKeys(Optional ByVal expression As Expression2 = Nothing) As IConditionResult(Of Guid) Implements DataTable(Of Guid, K).SelectKeys
		Return LogicalOperators.m(Me.Query(expression).Select(Function(row As K) row.Guid).ToList())
	End Function

	Public Function GetEnumerator() As IEnumerator(Of K) Implements IEnumerable(Of K).GetEnumerator
		Return Me.ReadAll().GetEnumerator()
	End Function

	Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.GetEnumerator()
	End Function

	''' <summary>
	''' With no data set, the first record of this table; with one, the first record of the table
	''' of this name in the set. found tells whether there was one.
	''' </summary>
	Public Function FindRow(Optional ByVal dataSet As IDataSet(Of Guid, K) = Nothing, Optional ByRef found As Boolean = False) As K Implements DataTable(Of Guid, K).FindRow
		If dataSet Is Nothing Then
			' For Each goes through ReadAll, so this is the first record in stored order, not in
			' the comparer's order.
			For Each row As K In Me
				found = True
				Return row
			Next
			found = False
			Return Nothing
		End If
		' A set whose rows are not FilterRecords reaches the collection as Nothing through
		' TryCast.
		Return Me._collection.FindFirst(TryCast(dataSet, IDataSet(Of Guid, FilterRecord)), found)
	End Function

#End Region

#Region "Storing"

	''' <summary>
	''' Stores the records: a record marked as deleted is removed, one whose key is stored replaces
	''' it, any other is added. RowsChanged reports what changed.
	''' </summary>
	Public Sub AddRange(ByVal rows As IEnumerable(Of K)) Implements DataTable(Of Guid, K).AddRange
		ArgumentGuard.c(rows, StringTable.a(52021))
		' Checked before anything is written, so a disposed storage changes nothing.
		If Me._disposed Then Throw New ObjectDisposedException(Me.Name)
		Dim changes As New List(Of RowChange(Of Guid, K))()
		Dim transaction As VistaDBTransaction = Nothing
		' A transaction is begun only when the connection has none; when one is open the rows join
		' it and its owner commits. Without a connection no transaction is used.
		If Me.Connection IsNot Nothing AndAlso Me.Connection.Transaction Is Nothing Then transaction = Me.Connection.BeginTransaction()
		Try
			For Each row As K In rows
				' The stored version is read before the change so that RowsChanged can report both
				' before and after.
				Dim before As K = Me.ReadOne(row.Guid)
				Dim after As K = Nothing
				If row.IsDeleted Then
					' A record marked as deleted that was never stored leaves before and after
					' both Nothing, so no change is recorded for it.
					If before IsNot Nothing Then Me.Remove(row.Guid)
				Else
					' What de makes of the row, not the caller's row itself, is written and
					' reported as the after state.
					after = Me._collection.de(row, CopyOptions.b)
					Me.Write(after, before IsNot Nothing)
				End If
				If before IsNot Nothing OrElse after IsNot Nothing Then changes.Add(New RowChange(Of Guid, K)(before, after, Me, row.Guid))
			Next
			' Commit comes only after every row; an exception skips it, and Finally disposes the
			' uncommitted transaction.
			If transaction IsNot Nothing Then transaction.Commit()
		Finally
			If transaction IsNot Nothing Then transaction.Dispose()
		End Try
		' Raised after the commit and outside Try, and only when something changed; an exception
		' on any row means no event at all.
		If 0 < changes.Count Then RaiseEvent RowsChanged(Me, New ChangeSet2(Of Guid, K)(changes))
	End Sub

	Private Sub Write(ByVal row As K, ByVal exists As Boolean)
		If Me.Connection Is Nothing Then
			Me._memory(row.Guid) = row
			Return
		End If
		Dim stored As IList(Of VistaDB.VistaDBColumn) = Me.Connection.GetColumns(Me.Name)
		Dim key As IColumn = Me.Columns.PrimaryKey
		Dim names As New List(Of String)()
		Dim values As New List(Of Object)()
		' Every column, key included, is written. For columns Guid, Name, Color an update reads
		' SET Guid = @p0, Name = @p1, Color = @p2 WHERE Guid = @key.
		For Each column As IColumn In Me.Columns
			names.Add(column.Name)
			values.Add(row.GetField(column))
		Next
		Dim sql As String
		If exists Then
			sql = "UPDATE " & VistaDBConnection.QuoteName(Me.Name) & " SET " &
				String.Join(", ", names.Select(Function(name As String, index As Integer) VistaDBConnection.QuoteName(name) & " = @p" & index.ToString(Globalization.CultureInfo.InvariantCulture))) &
				" WHERE " & VistaDBConnection.QuoteName(key.Name) & " = @key"
		Else
			sql = "INSERT INTO " & VistaDBConnection.QuoteName(Me.Name) & " (" &
				String.Join(", ", names.Select(Function(name As String) VistaDBConnection.QuoteName(name))) & ") VALUES (" &
				String.Join(", ", names.Select(Function(name As String, index As Integer) "@p" & index.ToString(Globalization.CultureInfo.InvariantCulture))) & ")"
		End If
		Using command As VistaDBCommand = Me.Connection.CreateCommand(sql)
			For index As Integer = 0 To names.Count - 1
				' Parameters are named by index, so names and values line up by position; only
				' quoted names enter the SQL text, and each value is typed by the file's declared
				' column type.
				command.AddParameter("@p" & index.ToString(Globalization.CultureInfo.InvariantCulture), values(index), StoredType(stored, names(index)))
			Next
			' Only the update has a WHERE clause, so only it needs @key.
			If exists Then command.AddParameter("@key", row.Guid, StoredType(stored, key.Name))
			command.ExecuteNonQuery()
		End Using
	End Sub

	Private Sub Remove(ByVal key As Guid)
		If Me.Connection Is Nothing Then
			Me._memory.Remove(key)
			Return
		End If
		Dim keyColumn As IColumn = Me.Columns.PrimaryKey
		Using command As VistaDBCommand = Me.Connection.CreateCommand("DELETE FROM " & VistaDBConnection.QuoteName(Me.Name) & " WHERE " & VistaDBConnection.QuoteName(keyColumn.Name) & " = @key")
			command.AddParameter("@key", key, StoredType(Me.Connection.GetColumns(Me.Name), keyColumn.Name))
			command.ExecuteNonQuery()
		End Using
	End Sub

	''' <summary>The declared type of the stored column.</summary>
	Private Shared Function StoredType(ByVal stored As IList(Of VistaDB.VistaDBColumn), ByVal name As String) As VistaDB.VistaDBType
		For Each column As VistaDB.VistaDBColumn In stored
			' Names match without regard to case; a column missing from the file throws
			' KeyNotFoundException, which stops the write and, inside AddRange, the commit.
			If String.Equals(column.Name, name, StringComparison.OrdinalIgnoreCase) Then Return column.Type
		Next
		Throw New KeyNotFoundException(name)
	End Function

#End Region

#Region "Description"

	Public ReadOnly Property Name As String Implements DataTable(Of Guid, K).Name
		Get
			Return Me._collection.Name
		End Get
	End Property

	Public ReadOnly Property Columns As ColumnList Implements DataTable(Of Guid, K).Columns
		Get
			Return Me._collection.Columns
		End Get
	End Property

	Public ReadOnly Property Comparer As IComparer(Of K) Implements DataTable(Of Guid, K).Comparer
		Get
			Return Me._collection.Comparer
		End Get
	End Property

	''' <summary>The table's order, or its reverse for Descending.</summary>
	Public Function CreateComparer(ByVal sortOrder As SortOrder) As IComparer(Of K) Implements DataTable(Of Guid, K).CreateComparer
		Dim order As IComparer(Of K) = Me.Comparer
		' Descending swaps the arguments instead of negating the result, so a comparer that
		' returns Int32.MinValue still reverses correctly.
		If sortOrder = SortOrder.Descending Then Return CollectionUtilities.CreateComparer(Of K)(Function(x As K, y As K) order.Compare(y, x))
		Return order
	End Function

	Public ReadOnly Property QueryFactory As QueryFactory(Of K) Implements DataTable(Of Guid, K).QueryFactory
		Get
			Return Me._queryFactory
		End Get
	End Property

	Public ReadOnly Property RowManipulator As IRowAccessor(Of Guid, K) Implements DataTable(Of Guid, K).RowManipulator
		Get
			' The collection itself serves as the row handling of its storage.
			Return Me._collection
		End Get
	End Property

	Public ReadOnly Property DbHandle As DbConnectionHandle Implements DataTable(Of Guid, K).DbHandle
		Get
			Return Me._handle
		End Get
	End Property

	Private ReadOnly Property DatabaseObjectDbHandle As DatabaseHandle Implements IDatabaseObject.DbHandle
		Get
			' IDatabaseObject asks for the collection's Database, while DataTable's DbHandle gives
			' the connection handle passed to the constructor.
			Return Me._collection.Database
		End Get
	End Property

	Public ReadOnly Property IsReadOnly As Boolean Implements DataTable(Of Guid, K).IsReadOnly
		Get
			Return False
		End Get
	End Property

	Public ReadOnly Property AssertQueries As IEnumerable(Of AssertQuery) Implements DataTable(Of Guid, K).AssertQueries
		Get
			Return Me._collection.AssertQueries
		End Get
	End Property

	''' <summary>Storage is never suspended; holding back changes is left to the tables over it.</summary>
	Public ReadOnly Property IsSuspended As Boolean Implements DataTable(Of Guid, K).IsSuspended
		Get
			Return False
		End Get
	End Property

#End Region

#Region "Events"

	Public Event SuspendStateChanged As ChangeEventHandler Implements DataTable(Of Guid, K).p
	Public Event Opened As EventHandler Implements DataTable(Of Guid, K).q
	Public Event Closed As EventHandler Implements DataTable(Of Guid, K).r
	Public Event RowsChanged As RowsChangedHandler(Of Guid, K) Implements DataTable(Of Guid, K).s

#End Region

	''' <summary>Forgets the records kept in memory; the database file stays with its connection's owner.</summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		' A second Dispose returns at once, so Closed is raised only once.
		If Me._disposed Then Return
		Me._disposed = True
		' Only the in-memory records are cleared; nothing is removed from the database file.
		Me._memory.Clear()
		RaiseEvent Closed(Me, EventArgs.Empty)
	End Sub

End Class
