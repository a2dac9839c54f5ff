' Nested helper classes for a data migration step that rework migration rows held as string-keyed
' dictionaries. ArchivedTaskExporter walks an entry's parent links through a sync-file store and
' caches each result in a second store, so each entry is resolved once. PriorityFilterBuilder and
' TaskFilterLogicWriter read rows through a SchemaEditor, build replacement rows in a list, and
' pass them to the editor with a parallel list of row guids. FilterSetFactory builds a filter set
' entirely in memory and returns it in a tuple for its caller to store.
Partial Friend NotInheritable Class DataMigrator

	Partial Private Class ArchivedTaskExporter

#Region "Methods"

		''' <remarks>This method recursively resolves the parent links of an entry.</remarks>
		Private Shared Function ResolveEntry(ByVal syncFileDataStore As Dictionary(Of Guid, Dictionary(Of String, Object)), ByVal oldDataStore As Dictionary(Of Guid, Dictionary(Of String, Object)), ByVal syncFileFolderID As Guid) As Dictionary(Of String, Object)
			' Exit early.
			If Not syncFileDataStore.ContainsKey(syncFileFolderID) Then
				' An ID missing from the sync store yields Nothing, and a child whose parent chain
				' reaches such an ID has Nothing cached for it as well.
				Return Nothing
			End If

			' Fetch the specified entry from the sync file data store.
			Dim syncFileFilter As Dictionary(Of String, Object) = syncFileDataStore(syncFileFolderID)

			' Declare a variable to store the entry we're going to add to the old data store.
			Dim newFilter As Dictionary(Of String, Object) = Nothing

			' If we've already processed the same entry, return it.
			If oldDataStore.ContainsKey(syncFileFolderID) Then
				' The cache may hold Nothing for this ID, which is returned as is. This lookup
				' also stops a later call from walking the same chain again.
				Return oldDataStore(syncFileFolderID)
			Else
				' If the parent is already archived, use the entry as it is. Otherwise, resolve the parent.
				Dim globalParentFolderID As Guid
				' Indexing a Dictionary with an absent key throws KeyNotFoundException, so every
				' entry must have a parent_task_guid key, even if its value is Nothing.
				Dim tempObj As Object = syncFileFilter("parent_task_guid")

				If tempObj IsNot Nothing Then
					' The value must be a boxed Guid; any other type makes the conversion throw
					' InvalidCastException.
					globalParentFolderID = CType(tempObj, Guid)
					' The entry is kept only when its parent exists and IsArchived accepts it.
					' Otherwise the entry is mapped to whatever its parent resolves to. For
					' example, with C whose parent is B (not archived) and B whose parent A is
					' archived, resolving C recurses into B. B is kept as itself, and C is then
					' cached pointing at B's dictionary.
					If syncFileDataStore.ContainsKey(globalParentFolderID) AndAlso IsArchived(syncFileDataStore(globalParentFolderID)) Then
						newFilter = syncFileFilter
					Else
						newFilter = ResolveEntry(syncFileDataStore, oldDataStore, globalParentFolderID)
					End If
				Else
					' When there is no parent task, a second parent key is tried. That parent is
					' always resolved recursively, with no archived check.
					tempObj = syncFileFilter(StringTable.a(2224))
					If tempObj IsNot Nothing Then
						Dim syncFileParentFolderID As Guid = CType(tempObj, Guid)

						newFilter = ResolveEntry(syncFileDataStore, oldDataStore, syncFileParentFolderID)
					Else
						' An entry with neither parent link is a root and is cached as itself.
						newFilter = syncFileFilter
					End If
				End If
			End If

			' Now that the parent links have been resolved add the entry to the data store.
			oldDataStore(syncFileFolderID) = newFilter

			' The dictionary returned is the same instance held in the sync store, so later edits
			' to it show up in both stores.
			Return newFilter
		End Function

		''' <summary>
		''' Reading a missing "guid" key throws KeyNotFoundException, while a key that holds Nothing
		''' does not.
		''' </summary>
		Private Shared Function ReadGuid(ByVal data As Dictionary(Of String, Object)) As Guid
			Dim returnObj As Object = data("guid")

			If returnObj Is Nothing Then
				' In a function returning Guid, Return Nothing gives the default Guid value, so a
				' null field yields that default rather than an exception.
				Return Nothing
			End If

			Return CType(returnObj, Guid)
		End Function

#End Region

	End Class

	''' <summary>
	''' Fills the column field of each foreign-key filter row from the name of the table that row
	''' points to.
	''' </summary>
	Private Class PriorityFilterBuilder

#Region "Constants"

#Region "Keys"

		Private Const FilterDataForeignKeyTable As String = "filter_data_foreign_key"
		Private Const ColumnName As String = "column"
		Private Const ForeignTableName As String = "foreign_table_name"
		Private Const GuidKey As String = "guid"

		' Filter_data_foreign_key table keys.
		Private Const PrioritiesTable As String = "priorities"
		''' <summary>
		''' Each table constant is paired with the task column that refers to it. For example,
		''' contacts maps to assigned_to_guid, and tasks maps to parent_task_guid.
		''' </summary>
		Private Const PriorityGuidKey As String = "priority_guid"
		Private Const ContactsTable As String = "contacts"
		Private Const AssignedToGuidKey As String = "assigned_to_guid"
		Private Const TreeTable As String = "tree"
		Private Const TreeGuidKey As String = "tree_guid"
		Private Const ContextsTable As String = "contexts"
		Private Const ContextGuidKey As String = "context_guid"
		Private Const TypesTable As String = "types"
		Private Const TypeGuidKey As String = "type_guid"
		Private Const StatusesTable As String = "statuses"
		Private Const StatusGuidKey As String = "status_guid"
		Private Const TasksTable As String = "tasks"
		Private Const ParentTaskGuidKey As String = "parent_task_guid"

#End Region

#End Region

#Region "Methods"

		''' <summary>
		''' The guid list and the new-row list are filled in step, so index i of one matches index i
		''' of the other. The new rows hold only the column field, not the full original row.
		''' </summary>
		Public Shared Sub BuildForeignKeyFilters(ByVal dataStore As SchemaEditor)
			Dim foreignKeyFilterParentIDs As New List(Of Guid)
			Dim newFilterDataForeignKeys As New List(Of Dictionary(Of String, Object))

			' Fetch all of the foreign key filter rows.
			Dim filterDataForeignKeys As List(Of Dictionary(Of String, Object)) = dataStore.[as](FilterDataForeignKeyTable, Nothing, Nothing, Nothing)

			' Convert the table name to its foreign key column.
			For Each keyRow As Dictionary(Of String, Object) In filterDataForeignKeys
				' Add the row ID to the list.
				foreignKeyFilterParentIDs.Add(CType(keyRow(GuidKey), Guid))

				' Add the column/table name reference.
				Dim newKeyRow As New Dictionary(Of String, Object)
				' The new row is added before it is filled, so an entry is appended for every
				' source row, including ones whose table name matches no case.
				newFilterDataForeignKeys.Add(newKeyRow)
				Dim tableName As String = CStr(keyRow(ForeignTableName))
				' A table name that matches no case leaves keyColumn as Nothing, and Nothing is
				' then written as the column value. A non-string table value would make CStr
				' throw.
				Dim keyColumn As String = Nothing
				Select Case tableName
					Case PrioritiesTable
						keyColumn = PriorityGuidKey
					Case ContactsTable
						keyColumn = AssignedToGuidKey
					Case TreeTable
						keyColumn = TreeGuidKey
					Case ContextsTable
						keyColumn = ContextGuidKey
					Case TypesTable
						keyColumn = TypeGuidKey
					Case StatusesTable
						keyColumn = StatusGuidKey
					Case TasksTable
						keyColumn = ParentTaskGuidKey
				End Select
				newKeyRow.Add(ColumnName, keyColumn)
			Next

			' Save the data back to the database.
			dataStore.ay(FilterDataForeignKeyTable, newFilterDataForeignKeys, foreignKeyFilterParentIDs)
		End Sub

#End Region

	End Class

	''' <summary>
	''' Sets table_name to tasks on each filter-logic row that some filter points to.
	''' </summary>
	Private Class TaskFilterLogicWriter

#Region "Constants"

		Private Const FiltersTable As String = "filters"
		Private Const FilterLogicKey As String = "filter_logic"
		Private Const TasksTable As String = "tasks"
		Private Const LogicGuidKey As String = "logic_guid"
		Private Const GuidKey As String = "guid"
		Private Const TableNameKey As String = "table_name"

#End Region

#Region "Methods"

		Public Shared Sub AddTaskFilterRows(ByVal dataStore As SchemaEditor)
			Dim taskLogicGuids As New List(Of Guid)
			Dim newDefaultTaskFilterLogicParents As New List(Of Dictionary(Of String, Object))

			' The loop reads only the logic_guid field from each returned row.
			Dim defaultTaskFilters As List(Of Dictionary(Of String, Object)) = dataStore.[as](FiltersTable, Nothing, Nothing, New String() {LogicGuidKey})
			For Each defaultTaskFilter As Dictionary(Of String, Object) In defaultTaskFilters

				' A null logic_guid becomes a Guid? with no value rather than throwing.
				Dim parentLogicGuid As Guid? = CType(defaultTaskFilter(LogicGuidKey), Guid?)

				If Not parentLogicGuid.HasValue Then
					Continue For
				End If

				' Fetch the filter logic row.
				Dim parentLogicGuids As List(Of Object) = dataStore.ar(FilterLogicKey, New Guid() {parentLogicGuid.Value}, Nothing).FirstOrDefault()

				' FirstOrDefault gives Nothing on an empty sequence, so a filter whose logic guid
				' finds no logic row is skipped and adds nothing to either list.
				If parentLogicGuids Is Nothing Then
					Continue For
				End If

				' The guid and its row are appended together to keep the two lists aligned. Two
				' filters that share a logic guid add that guid twice.
				taskLogicGuids.Add(parentLogicGuid.Value)
				Dim newDefaultTaskFilterParent As New Dictionary(Of String, Object)
				newDefaultTaskFilterLogicParents.Add(newDefaultTaskFilterParent)
				newDefaultTaskFilterParent.Add(TableNameKey, TasksTable)
			Next

			dataStore.ay(FilterLogicKey, newDefaultTaskFilterLogicParents, taskLogicGuids)
		End Sub

#End Region

	End Class

	Partial Private Class FilterSetFactory

#Region "Constants"

		''' <summary>
		''' Table and field names used to build filter, filter-logic and column rows.
		''' </summary>
		Private Const FiltersTable As String = "filters"
		Private Const FilterLogicTable As String = "filter_logic"
		Private Const FilterDataColumnValueTable As String = "filter_data_column_value"
		Private Const FilterDataDateTimeValueKey As String = "filter_data_datetime_value"
		Private Const FilterDataForeignKeyTable As String = "filter_data_foreign_key"

		' Filter table object key names.
		Private Const GuidField As String = "guid"
		Private Const LogicGuidField As String = "logic_guid"
		Private Const TagField As String = "tag"
		Private Const LogicOperatorField As String = "logic_operator"

		' Filter Logic table object key names.
		Private Const TableNameField As String = "table_name"
		Private Const ColumnsField As String = "columns"
		Private Const AggregateField As String = "aggregate"
		Private Const ConditionField As String = "condition"
		Private Const ValueField As String = "value"
		Private Const ColumnField As String = "column"
		Private Const Column1Field As String = "column1"
		Private Const Column2Key As String = "column2"
		Private Const TypeKey As String = "type"
		Private Const VisibleKey As String = "visible"
		Private Const EditorVisibleKey As String = "editor_visible"

		Private Const TimeEstimateKey As String = "time_estimate"
		Private Const TimeSpentKey As String = "time_spent"
		Private Const PercentDoneKey As String = "percent_done"
		Private Const RecurrenceEnabledKey As String = "recurrence_enabled"

		Private Const DueDateKey As String = "due_date"
		Private Const StartDateKey As String = "start_date"
		Private Const TaskCreationDateKey As String = "task_creation_date"
		Private Const CompletionDateKey As String = "completion_date"

		Private Const ForeignTableNameKey As String = "foreign_table_name"
		Private Const PrioritiesTable As String = "priorities"
		Private Const TreeTable As String = "tree"
		Private Const DeletedKey As String = "deleted"

#End Region

#Region "Methods"

		''' <summary>
		''' Translates a FilterItemKind into the FieldKind written into the first column row. None2,
		''' Column1 and Column2 map to Nothing, which means no value is written. For example,
		''' TableName maps to Condition2 and Aggregate maps to TableName.
		''' </summary>
		Private Shared Function MapFieldKind(ByVal filterType As FilterItemKind) As FieldKind?
			Select Case filterType
				Case FilterItemKind.None2
					Return Nothing
				Case FilterItemKind.LogicGuid
					Return FieldKind.LogicGuid
				Case FilterItemKind.Column
					Return FieldKind.Column
				Case FilterItemKind.TableName
					Return FieldKind.Condition2
				Case FilterItemKind.Item5
					Return FieldKind.Visible2
				Case FilterItemKind.ForeignTable
					Return FieldKind.Guid2
				Case FilterItemKind.Guid2
					Return FieldKind.Column2
				Case FilterItemKind.Tag
					Return FieldKind.Editor2
				Case FilterItemKind.[Operator]
					Return FieldKind.LogicOperator
				Case FilterItemKind.Aggregate
					Return FieldKind.TableName
				Case FilterItemKind.Columns
					Return FieldKind.Value2
				Case FilterItemKind.Condition2
					Return FieldKind.Type2
				Case FilterItemKind.Value2
					Return FieldKind.Columns
				Case FilterItemKind.Type2
					Return FieldKind.Tag
				Case FilterItemKind.Column1
					Return Nothing
				Case FilterItemKind.Column2
					Return Nothing
				Case Else
					' Any enum value not listed above, such as Item17, throws an
					' ArgumentException.
					Throw New ArgumentException(String.Format(StringTable.a(15588), filterType))
			End Select
		End Function

		''' <summary>
		''' The tuple holds the primary row's guid, the filter rows (one primary and at most one
		''' secondary), and the column rows (three, or none for a deleted default task filter).
		''' </summary>
		Private Shared Function CreateFilterSet(ByVal filterType As FilterItemKind, ByVal templateTaskGuid As Guid, Optional ByVal isDeletedDefaultTaskFilter As Boolean = False) As Tuple(Of Guid, IEnumerable(Of Dictionary(Of String, Object)), IEnumerable(Of Dictionary(Of String, Object)))
			Dim filterDataStore As New List(Of Dictionary(Of String, Object))
			Dim filterLogicDataStore As New Dictionary(Of String, Object)

			' This guid identifies the primary row and becomes the logic_guid parent of the
			' secondary row.
			Dim filterLogicGuid As Guid = GuidFactory.g()

			' The dictionary is added to the list before it is filled, so the fields set
			' afterwards are part of the list entry.
			filterDataStore.Add(filterLogicDataStore)

			' Add the filter's properties.
			filterLogicDataStore.Add(GuidField, filterLogicGuid)
			' The caller's template guid becomes the primary row's parent link.
			filterLogicDataStore.Add(LogicGuidField, templateTaskGuid)
			filterLogicDataStore.Add(TagField, FilterDataKind.Primary)
			filterLogicDataStore.Add(StringTable.a(1725), filterType)

			Dim filterDataColumns As New List(Of Dictionary(Of String, Object))

			' A deleted default task filter gets only the primary row, and the column list comes
			' back empty.
			If Not isDeletedDefaultTaskFilter Then
				' Add tasks
				filterLogicDataStore = New Dictionary(Of String, Object)
				filterDataStore.Add(filterLogicDataStore)
				filterLogicDataStore.Add(LogicGuidField, filterLogicGuid)

				' The three column rows below are linked to this secondary row's guid, not to the
				' primary row.
				Dim tasksFilterDataGuid As Guid = GuidFactory.g()
				filterLogicDataStore.Add(GuidField, tasksFilterDataGuid)

				filterLogicDataStore.Add(TagField, FilterDataKind.Secondary)
				filterLogicDataStore.Add(StringTable.a(1725), FilterItemKind.Item17)
				filterLogicDataStore.Add(TableNameField, StringTable.a(1342))
				filterLogicDataStore.Add(StringTable.a(1684), FilterOperator.Equal)

				' Builds exactly three column rows, for indexes 0, 1 and 2.
				For columnIndex As Integer = 0 To 2
					Dim columnAggregate As New Dictionary(Of String, Object)
					filterDataColumns.Add(columnAggregate)
					columnAggregate.Add(GuidField, GuidFactory.g())
					columnAggregate.Add(LogicGuidField, tasksFilterDataGuid)
					columnAggregate.Add(StringTable.a(1901), FilterMode.ColumnValue)

					If columnIndex = 0 Then
						Dim mappedKind As FieldKind? = MapFieldKind(filterType)
						If mappedKind.HasValue Then
							' BitConverter.GetBytes on an Int32 gives four bytes in the machine's
							' byte order. If the mapping is Nothing, this field is left out of the
							' row entirely.
							columnAggregate.Add(StringTable.a(19392), BitConverter.GetBytes(CInt(mappedKind.Value)))
						End If
					Else
						' Columns 1 and 2 always store a single zero byte in this field.
						columnAggregate.Add(StringTable.a(19392), New Byte() {0})
					End If

					' Each index gets its own name string in the same field.
					Select Case columnIndex
						Case 0
							columnAggregate.Add(StringTable.a(1947), StringTable.a(673))
						Case 1
							columnAggregate.Add(StringTable.a(1947), StringTable.a(1367))
						Case 2
							columnAggregate.Add(StringTable.a(1947), StringTable.a(1334))
					End Select
				Next
			End If

			' Return the filter.
			Return Tuple.Create(filterLogicGuid, filterDataStore.AsEnumerable(), filterDataColumns.AsEnumerable())
		End Function

#End Region

	End Class

End Class
