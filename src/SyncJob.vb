Imports System.Globalization

''' <summary>
''' Sync of the open database with its storage at the sync service. The database's sync state
''' (the one row of the sync metadata table, SyncStateTable) keeps the storage it is linked to,
''' whether it syncs when opened, and how far it has pushed (PushPushedUsn, a USN of its own log)
''' and pulled (PullLastUsn, a USN the service gave). Run pushes the log entries after
''' PushPushedUsn with the rows' current values, then pulls the entries pushed to the storage
''' after PullLastUsn and applies them in the service's order, so where two copies changed the
''' same column the one pushed last wins. The entries a copy pulls back of its own carry the
''' values it has, so they change nothing.
''' </summary>
Friend NotInheritable Class SyncJob

	Private Shared ReadOnly _state As SyncStateTable = New TableCollection().SyncMetadata

	Private Sub New()
	End Sub

#Region " Sync state "

	''' <summary>The storage the database is linked to; Nothing when it is not linked.</summary>
	Public Shared Function LinkedStorage(ByVal context As ConnectionContext) As Guid?
		Dim state As Dictionary(Of String, Object) = ReadState(context)
		If state Is Nothing OrElse state(_state.Columns.StorageGuid.Name) Is Nothing Then Return Nothing
		Return CType(state(_state.Columns.StorageGuid.Name), Guid)
	End Function

	''' <summary>True when the database is linked and syncs when it is opened.</summary>
	Public Shared Function IsAutosyncEnabled(ByVal context As ConnectionContext) As Boolean
		Dim state As Dictionary(Of String, Object) = ReadState(context)
		Return state IsNot Nothing AndAlso state(_state.Columns.StorageGuid.Name) IsNot Nothing AndAlso CBool(state(_state.Columns.AutosyncEnabled.Name))
	End Function

	''' <summary>Sets whether the database syncs when it is opened.</summary>
	Public Shared Sub SetAutosync(ByVal context As ConnectionContext, ByVal enabled As Boolean)
		WriteState(context, New Dictionary(Of String, Object) From {{_state.Columns.AutosyncEnabled.Name, enabled}})
	End Sub

	''' <summary>The sync state row's values by column name; Nothing when the database has none.</summary>
	Private Shared Function ReadState(ByVal context As ConnectionContext) As Dictionary(Of String, Object)
		Return New SchemaEditor(context.Provider.Connection.Connection).GetRows(_state.Name, Nothing, Nothing, Nothing).FirstOrDefault()
	End Function

	''' <summary>Writes the values into the sync state row, which is made when there is none.</summary>
	Private Shared Sub WriteState(ByVal context As ConnectionContext, ByVal values As Dictionary(Of String, Object))
		Dim editor As New SchemaEditor(context.Provider.Connection.Connection)
		Dim state As Dictionary(Of String, Object) = ReadState(context)
		If state Is Nothing Then
			values(_state.Columns.Guid.Name) = Guid.NewGuid()
			editor.InsertRow(_state.Name, values)
		Else
			editor.UpdateRows(_state.Name, values, CType(state(_state.Columns.Guid.Name), Guid))
		End If
	End Sub

	Private Shared Function StateNumber(ByVal context As ConnectionContext, ByVal column As ColumnDefinition2) As Long
		Dim state As Dictionary(Of String, Object) = ReadState(context)
		If state Is Nothing OrElse state(column.Name) Is Nothing Then Return 0L
		Return CLng(state(column.Name))
	End Function

#End Region

#Region " Linking "

	''' <summary>
	''' Links the database to the storage, with auto sync on: the log starts empty and everything
	''' the storage holds is pulled at the next sync. With whole, every row is logged as added, so
	''' the next sync pushes the whole database.
	''' </summary>
	Public Shared Sub Link(ByVal context As ConnectionContext, ByVal storage As Guid, ByVal whole As Boolean)
		DataModels.SyncLog.Clear(context)
		WriteState(context, New Dictionary(Of String, Object) From {
			{_state.Columns.StorageGuid.Name, storage},
			{_state.Columns.AutosyncEnabled.Name, True},
			{_state.Columns.PullLastUsn.Name, 0L},
			{_state.Columns.PushPushedUsn.Name, StateNumber(context, _state.Columns.PushCurrentUsn)}})
		If whole Then DataModels.SyncLog.LogAll(context)
	End Sub

	''' <summary>
	''' Makes the database a copy of the storage: its own rows of the synced tables go, and it is
	''' linked to the storage without pushing anything, so the next sync pulls the storage whole.
	''' </summary>
	Public Shared Sub LinkAsCopy(ByVal context As ConnectionContext, ByVal storage As Guid)
		Unlink(context)
		For Each table As SyncedTable In SyncedTable.All(context)
			For Each row As FilterRecord In table.Rows()
				row.IsDeleted = True
				table.Store(row)
			Next
		Next
		Link(context, storage, False)
	End Sub

	''' <summary>The database leaves its storage: the storage is forgotten and the log emptied.</summary>
	Public Shared Sub Unlink(ByVal context As ConnectionContext)
		WriteState(context, New Dictionary(Of String, Object) From {{_state.Columns.StorageGuid.Name, Nothing}})
		DataModels.SyncLog.Clear(context)
	End Sub

#End Region

#Region " Sync "

	''' <summary>
	''' Pushes the database's changes to its storage and pulls those of the other copies; a
	''' refusal of the service throws ServerRefusedException, a service out of reach WebException.
	''' </summary>
	Public Shared Sub Run(ByVal context As ConnectionContext)
		Dim storage As Guid? = LinkedStorage(context)
		If Not storage.HasValue Then Throw New InvalidOperationException("The database is not linked to a storage.")
		WriteState(context, New Dictionary(Of String, Object) From {{_state.Columns.LastSyncStartedAt.Name, Date.UtcNow}})
		Dim tables As Dictionary(Of String, SyncedTable) = SyncedTable.All(context).ToDictionary(Function(table As SyncedTable) table.Name)
		Push(context, storage.Value, tables)
		Pull(context, storage.Value, tables)
		WriteState(context, New Dictionary(Of String, Object) From {{_state.Columns.LastSyncEndedAt.Name, Date.UtcNow}})
	End Sub

	''' <summary>
	''' Sends the log entries after PushPushedUsn, oldest first, each with the row's current values
	''' (an entry whose row is gone since sends nothing; its deletion follows), then drops them
	''' from the log.
	''' </summary>
	Private Shared Sub Push(ByVal context As ConnectionContext, ByVal storage As Guid, ByVal tables As Dictionary(Of String, SyncedTable))
		Dim pushed As Long = StateNumber(context, _state.Columns.PushPushedUsn)
		Dim entries As New List(Of KeyValuePair(Of Long, XElement))()
		For Each change As SyncChange In context.DirtyRows.Where(Function(entry As SyncChange) entry.Usn > pushed)
			Dim element As XElement = Nothing
			If change.ChangeType = SyncChange.eOperation.Delete Then
				element = ChangeElement("delete", change.TableName, change.RowGuid)
			ElseIf tables.ContainsKey(change.TableName) Then
				Dim table As SyncedTable = tables(change.TableName)
				Dim row As FilterRecord = table.Find(change.RowGuid)
				If row IsNot Nothing Then element = ChangeElement("add", change.TableName, change.RowGuid, row, table.Columns.Where(Function(column As IColumn) Not column.IsPrimaryKey))
			End If
			entries.Add(New KeyValuePair(Of Long, XElement)(change.Usn, element))
		Next
		For Each change As DirtyColumnRecord In context.DirtyColumns.Where(Function(entry As DirtyColumnRecord) entry.Usn > pushed)
			Dim element As XElement = Nothing
			If tables.ContainsKey(change.TableName) AndAlso tables(change.TableName).Columns.ContainsColumn(change.ColumnName) Then
				Dim table As SyncedTable = tables(change.TableName)
				Dim row As FilterRecord = table.Find(change.RowGuid)
				If row IsNot Nothing Then element = ChangeElement("set", change.TableName, change.RowGuid, row, New IColumn() {table.Columns(change.ColumnName)})
			End If
			entries.Add(New KeyValuePair(Of Long, XElement)(change.Usn, element))
		Next
		If entries.Count = 0 Then Return

		Dim changes As New XElement("changes", entries.OrderBy(Function(entry) entry.Key).Select(Function(entry) entry.Value).Where(Function(element As XElement) element IsNot Nothing))
		Dim last As Long = entries.Max(Function(entry) entry.Key)
		If changes.HasElements Then
			Dim answer As XElement = AppContext3.Instance.Sync.Push(storage, changes)
			WriteState(context, New Dictionary(Of String, Object) From {{_state.Columns.LastPushId.Name, CInt(answer.Attribute("last"))}})
		End If
		WriteState(context, New Dictionary(Of String, Object) From {{_state.Columns.PushPushedUsn.Name, last}})
		DataModels.SyncLog.Remove(context, Function(usn As Long) usn <= last)
	End Sub

	''' <summary>
	''' Applies the entries pushed to the storage after PullLastUsn, in the service's order, without
	''' logging them: a row added, changed or deleted.
	''' </summary>
	Private Shared Sub Pull(ByVal context As ConnectionContext, ByVal storage As Guid, ByVal tables As Dictionary(Of String, SyncedTable))
		Dim answer As XElement = AppContext3.Instance.Sync.Pull(storage, StateNumber(context, _state.Columns.PullLastUsn))
		DataModels.SyncLog.Paused = True
		Try
			For Each change As XElement In answer.Elements("change")
				Dim table As SyncedTable = Nothing
				If tables.TryGetValue(CStr(change.Attribute("table")), table) Then Apply(table, change)
			Next
		Finally
			DataModels.SyncLog.Paused = False
		End Try
		WriteState(context, New Dictionary(Of String, Object) From {
			{_state.Columns.PullLastUsn.Name, CLng(answer.Attribute("last"))},
			{_state.Columns.PullLastTimestamp.Name, Date.UtcNow}})
	End Sub

	''' <summary>
	''' Applies one entry: a deletion removes the row; an addition makes the row where it is
	''' missing; both an addition and a change write the values that differ.
	''' </summary>
	Private Shared Sub Apply(ByVal table As SyncedTable, ByVal change As XElement)
		Dim key As Guid = Guid.Parse(CStr(change.Attribute("row")))
		Dim row As FilterRecord = table.Find(key)
		Dim kind As String = CStr(change.Attribute("kind"))
		If kind = "delete" Then
			If row Is Nothing Then Return
			row.IsDeleted = True
			table.Store(row)
			Return
		End If
		If row Is Nothing Then
			If kind <> "add" Then Return
			row = table.Create()
			row.SetField(table.Columns.PrimaryKey, key)
		End If
		Dim changed As Boolean = row.IsNew
		For Each value As XElement In change.Elements("value")
			Dim name As String = CStr(value.Attribute("column"))
			If Not table.Columns.ContainsColumn(name) Then Continue For
			Dim column As IColumn = table.Columns(name)
			Dim newValue As Object = ReadValue(value)
			If SameValue(row.GetField(column), newValue) Then Continue For
			row.SetField(column, newValue)
			row.SetPropertyValue(column)
			changed = True
		Next
		If changed Then table.Store(row)
	End Sub

#End Region

#Region " Entries "

	Private Shared Function ChangeElement(ByVal kind As String, ByVal tableName As String, ByVal rowGuid As Guid) As XElement
		Return New XElement("change", New XAttribute("kind", kind), New XAttribute("table", tableName), New XAttribute("row", rowGuid.ToString()))
	End Function

	''' <summary>An entry with the row's values of the columns.</summary>
	Private Shared Function ChangeElement(ByVal kind As String, ByVal tableName As String, ByVal rowGuid As Guid, ByVal row As FilterRecord, ByVal columns As IEnumerable(Of IColumn)) As XElement
		Dim element As XElement = ChangeElement(kind, tableName, rowGuid)
		For Each column As IColumn In columns
			element.Add(ValueElement(column.Name, row.GetField(column)))
		Next
		Return element
	End Function

	''' <summary>A value with its type; an empty value has none.</summary>
	Private Shared Function ValueElement(ByVal columnName As String, ByVal value As Object) As XElement
		Dim element As New XElement("value", New XAttribute("column", columnName))
		If value Is Nothing Then Return element
		Dim text As String
		If TypeOf value Is Date Then
			text = CDate(value).ToString("o", CultureInfo.InvariantCulture)
		ElseIf TypeOf value Is Byte() Then
			text = Convert.ToBase64String(DirectCast(value, Byte()))
		Else
			text = Convert.ToString(value, CultureInfo.InvariantCulture)
		End If
		element.Add(New XAttribute("type", value.GetType().FullName), New XAttribute("text", text))
		Return element
	End Function

	Private Shared Function ReadValue(ByVal element As XElement) As Object
		Dim typeName As String = CStr(element.Attribute("type"))
		If typeName Is Nothing Then Return Nothing
		Dim valueType As Type = If(Type.GetType(typeName), GetType(SyncJob).Assembly.GetType(typeName, True))
		Dim text As String = CStr(element.Attribute("text"))
		If valueType Is GetType(String) Then Return text
		If valueType Is GetType(Guid) Then Return Guid.Parse(text)
		If valueType Is GetType(Date) Then Return Date.Parse(text, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
		If valueType Is GetType(Byte()) Then Return Convert.FromBase64String(text)
		If valueType.IsEnum Then Return [Enum].Parse(valueType, text)
		Return Convert.ChangeType(text, valueType, CultureInfo.InvariantCulture)
	End Function

	''' <summary>True when the two values of a column are the same (binary values by content).</summary>
	Friend Shared Function SameValue(ByVal a As Object, ByVal b As Object) As Boolean
		If TypeOf a Is Byte() AndAlso TypeOf b Is Byte() Then Return DirectCast(a, Byte()).SequenceEqual(DirectCast(b, Byte()))
		Return Object.Equals(a, b)
	End Function

#End Region

End Class
