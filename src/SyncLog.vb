''' <summary>
''' The change log of sync (DataModels.SyncLog). While the open database is linked to a storage
''' (its sync state holds a StorageGuid), each row change of its synced tables is logged with the
''' next update sequence number (USN) and the id of the model transaction running: a row added or
''' deleted as a SyncChange, a changed column as a DirtyColumnRecord. Changes that sync itself
''' applies (while Paused) are not logged again.
''' </summary>
Friend NotInheritable Class SyncLog

	Private _paused As Boolean

	Public Sub New()
		AddHandler DbManager.UiEvents.b, AddressOf Me.OnDatabaseLoaded
	End Sub

	''' <summary>True while sync applies the changes of other copies: nothing is logged.</summary>
	Public Property Paused As Boolean
		Get
			Return Me._paused
		End Get
		Set(ByVal value As Boolean)
			Me._paused = value
		End Set
	End Property

	''' <summary>Starts watching the synced tables of the database just opened.</summary>
	Private Sub OnDatabaseLoaded(ByVal sender As Object, ByVal e As EventArgs)
		Dim context As ConnectionContext = DataAccess.DbManager.Handle
		For Each table As SyncedTable In SyncedTable.All(context)
			Dim watched As SyncedTable = table
			watched.Watch(Sub(rows As IList(Of Tuple(Of FilterRecord, FilterRecord))) Me.OnRowsChanged(context, watched, rows))
		Next
	End Sub

	''' <summary>Logs the rows of one change set (each before and after); the sync state is read once for the set.</summary>
	Private Sub OnRowsChanged(ByVal context As ConnectionContext, ByVal table As SyncedTable, ByVal rows As IList(Of Tuple(Of FilterRecord, FilterRecord)))
		If Me._paused OrElse Not SyncJob.LinkedStorage(context).HasValue Then Return
		For Each row As Tuple(Of FilterRecord, FilterRecord) In rows
			Dim before As FilterRecord = row.Item1
			Dim after As FilterRecord = row.Item2
			If before Is Nothing Then
				Me.LogRow(context, table.Name, after.Guid, SyncChange.eOperation.Add)
			ElseIf after Is Nothing Then
				Me.LogRow(context, table.Name, before.Guid, SyncChange.eOperation.Delete)
			Else
				For Each column As IColumn In table.Columns
					If Not column.IsPrimaryKey AndAlso Not SyncJob.SameValue(before.GetField(column), after.GetField(column)) Then
						Me.LogColumn(context, table.Name, after.Guid, column.Name)
					End If
				Next
			End If
		Next
	End Sub

	''' <summary>Logs every row of the synced tables as added, so the next push sends the whole database.</summary>
	Public Sub LogAll(ByVal context As ConnectionContext)
		For Each table As SyncedTable In SyncedTable.All(context)
			For Each row As FilterRecord In table.Rows()
				Me.LogRow(context, table.Name, row.Guid, SyncChange.eOperation.Add)
			Next
		Next
	End Sub

	Private Sub LogRow(ByVal context As ConnectionContext, ByVal tableName As String, ByVal rowGuid As Guid, ByVal operation As SyncChange.eOperation)
		Dim change As SyncChange = context.DirtyRows.CreateItem()
		change.TableName = tableName
		change.RowGuid = rowGuid
		change.ChangeType = operation
		context.DirtyRows.InternalTable.AddRange(New SyncChange() {change})
	End Sub

	Private Sub LogColumn(ByVal context As ConnectionContext, ByVal tableName As String, ByVal rowGuid As Guid, ByVal columnName As String)
		Dim change As DirtyColumnRecord = context.DirtyColumns.CreateItem()
		change.TableName = tableName
		change.RowGuid = rowGuid
		change.ColumnName = columnName
		context.DirtyColumns.InternalTable.AddRange(New DirtyColumnRecord() {change})
	End Sub

	''' <summary>Empties the log.</summary>
	Public Sub Clear(ByVal context As ConnectionContext)
		Me.Remove(context, Function(usn As Long) True)
	End Sub

	''' <summary>Removes the entries whose USN the test accepts.</summary>
	Public Sub Remove(ByVal context As ConnectionContext, ByVal test As Func(Of Long, Boolean))
		Dim rows As List(Of SyncChange) = context.DirtyRows.Where(Function(change As SyncChange) test(change.Usn)).ToList()
		rows.ForEach(Sub(change As SyncChange) change.IsDeleted = True)
		If rows.Count > 0 Then context.DirtyRows.InternalTable.AddRange(rows)
		Dim columns As List(Of DirtyColumnRecord) = context.DirtyColumns.Where(Function(change As DirtyColumnRecord) test(change.Usn)).ToList()
		columns.ForEach(Sub(change As DirtyColumnRecord) change.IsDeleted = True)
		If columns.Count > 0 Then context.DirtyColumns.InternalTable.AddRange(columns)
	End Sub

End Class
