' Holds the table and column metadata that a migration step uses to give every listed table a
' uniqueidentifier column and to follow each table's references, with rows passed around as
' dictionaries keyed by column name. AddGuidColumns adds that column to each name in AllTableNames
' under the same key that GetGuidValue later reads back from a row. ForeignKeyColumns maps each
' referencing table to its columns and their targets. Where a target varies per row, a resolver
' such as GetAttachmentParentTable picks it from that row's own cells. ExcludedTableNames and
' PrimaryTableNames are fixed subsets of AllTableNames, and the exclusion set is queried through
' IsExcludedTable.
Imports VistaDB

Partial Friend NotInheritable Class DataMigrator

    ''' <summary>
    ''' Reads the guid cell of a row held as a column-name dictionary. The key is the same one
    ''' AddGuidColumns passes as the column name, so the two stay in step only while both use
    ''' StringTable.a(995).
    ''' </summary>
    Private Shared Function GetGuidValue(ByVal row As Dictionary(Of String, Object)) As Guid
        ' The Dictionary indexer throws KeyNotFoundException when the row lacks the column
        ' entirely, so callers must supply rows that contain the key even when its value is empty.
        Dim value As Object = row(StringTable.a(995))
        ' Never assigned, so it keeps the default Guid value, which is what a Nothing cell yields.
        Dim result As Guid
        If value Is Nothing Then
            Return result
        End If
        ' DirectCast only unboxes an actual Guid. A cell holding DBNull.Value or a guid written as
        ' a string raises InvalidCastException instead of being converted.
        Return DirectCast(value, Guid)
    End Function

    Partial Private Class MigrationSteps

#Region "Constants - Table - Column names"
        ''' <summary>
        ''' Literal table and column names, with most id columns paired with a guid twin of the same
        ''' stem, e.g. status_id and status_guid. ParentIdColumn and AttachmentParentIdColumn share
        ''' identical text, as do the two parent_guid constants, so editing one leaves the other
        ''' unchanged.
        ''' </summary>
        Private Const TreeTableName As String = "tree"
        Private Const TasksTableName As String = "tasks"
        Private Const AttachmentsDataTableName As String = "attachments_data"
        Private Const AttachmentsDataTransferPendingTableName As String = "attachments_data_transfer_pending"
        Private Const AttachmentTableName As String = "attachment"
        Private Const TypesTableName As String = "types"
        Private Const ContextsTableName As String = "contexts"
        Private Const ContactsTableName As String = "contacts"
        Private Const PrioritiesTableName As String = "priorities"
        Private Const StatusesTableName As String = "statuses"
        Private Const FiltersTableName As String = "filters"
        Private Const SettingsTableName As String = "settings"
        Private Const RemindersTableName As String = "reminders"
        Private Const ColumnsTableName As String = "columns"
        Private Const DatabaseMetadataTableName As String = "database_metadata"
        Private Const DatabaseUpgradeHistoryTableName As String = "database_upgrade_history"
        Private Const DatabaseOpenLogTableName As String = "database_open_log"
        Private Const LocalChangesTableName As String = "local_changes"
        Private Const LocalDeletionsTableName As String = "local_deletions"
        Private Const SyncLogTableName As String = "sync_log"
        Private Const GuidColumn As String = "guid"
        Private Const IdColumn As String = "id"
        Private Const MasterIdColumn As String = "master_id"
        Private Const ParentIdColumn As String = "parent_id"
        Private Const ParentGuidColumn As String = "parent_guid"
        Private Const TreeIdColumn As String = "tree_id"
        Private Const TreeGuidColumn As String = "tree_guid"
        Private Const ParentTaskIdColumn As String = "parent_task_id"
        Private Const ParentTaskGuidColumn As String = "parent_task_guid"
        Private Const StatusIdColumn As String = "status_id"
        Private Const StatusGuidColumn As String = "status_guid"
        Private Const PriorityIdColumn As String = "priority_id"
        Private Const PriorityGuidColumn As String = "priority_guid"
        Private Const TypeIdColumn As String = "type_id"
        Private Const TypeGuidColumn As String = "type_guid"
        Private Const AssignedToIdColumn As String = "assigned_to_id"
        Private Const AssignedToGuidColumn As String = "assigned_to_guid"
        Private Const ContextIdColumn As String = "context_id"
        Private Const ContextGuidColumn As String = "context_guid"
        Private Const RecurrenceDuplicatedFromIdColumn As String = "recurrence_duplicated_from_id"
        Private Const RecurrenceDuplicatedFromGuidColumn As String = "recurrence_duplicated_from_guid"
        Private Const OldIdColumn As String = "old_id"
        Private Const ForeignDataIdColumn As String = "foreign_data_id"
        Private Const ForeignDataGuidColumn As String = "foreign_data_guid"
        Private Const AttachmentParentIdColumn As String = "parent_id"
        Private Const AttachmentParentGuidColumn As String = "parent_guid"
        Private Const ParentTypeColumn As String = "parent_type"
        Private Const AttachedTaskIdColumn As String = "attached_task_id"
        Private Const AttachedTaskGuidColumn As String = "attached_task_guid"
        Private Const AttachmentDataIdColumn As String = "attachment_data_id"
        Private Const AttachmentDataGuidColumn As String = "attachment_data_guid"
        Private Const PushPendingColumn As String = "push_pending"
        Private Const PushPendingLocalChangesDeleteListColumn As String = "push_pending_local_changes_delete_list"
        Private Const PushPendingLocalDeletionsDeleteListColumn As String = "push_pending_local_deletions_delete_list"
        Private Const PushPendingFakeLocalIdsColumn As String = "push_pending_fake_local_ids"
        Private Const DefaultPriorityIdColumn As String = "default_priority_id"
        Private Const DefaultPriorityGuidColumn As String = "default_priority_guid"
        Private Const DefaultStatusIdColumn As String = "default_status_id"
        Private Const DefaultStatusGuidColumn As String = "default_status_guid"
        Private Const CheckedStatusIdColumn As String = "checked_status_id"
        Private Const CheckedStatusGuidColumn As String = "checked_status_guid"
        Private Const UncheckedStatusIdColumn As String = "unchecked_status_id"
        Private Const UncheckedStatusGuidColumn As String = "unchecked_status_guid"
        Private Const DefaultContactIdColumn As String = "default_contact_id"
        Private Const DefaultContactGuidColumn As String = "default_contact_guid"
        Private Const LastTreeIdColumn As String = "last_tree_id"
        Private Const LastTreeGuidColumn As String = "last_tree_guid"
        Private Const LastFilterIdColumn As String = "last_filter_id"
        Private Const LastFilterGuidColumn As String = "last_filter_guid"
        Private Const DefaultTypeIdColumn As String = "default_type_id"
        Private Const DefaultTypeGuidColumn As String = "default_type_guid"
        Private Const LastTypeIdColumn As String = "last_type_id"
        Private Const LastTypeGuidColumn As String = "last_type_guid"
        Private Const DefaultTypeIsLastColumn As String = "default_type_is_last"
        Private Const DefaultContextIdColumn As String = "default_context_id"
        Private Const DefaultContextGuidColumn As String = "default_context_guid"
        Private Const LastContextIdColumn As String = "last_context_id"
        Private Const LastContextGuidColumn As String = "last_context_guid"
        Private Const DefaultContextIsLastColumn As String = "default_context_is_last"
        Private Const NextTaskOldIdColumn As String = "next_task_old_id"
        Private Const SortListColumn As String = "sort_list"
        Private Const PrintStep3FilterGuidColumn As String = "print_step3_filter_guid"
        Private Const TasksIdColumn As String = "tasks_id"
        Private Const TasksGuidColumn As String = "tasks_guid"
        Private Const RowIdColumn As String = "row_id"
        Private Const RowGuidColumn As String = "row_guid"
        Private Const TableNameColumn As String = "table_name"
        Private Const ColumnNameColumn As String = "column_name"
        Private Const FilterDataColumn As String = "filter_data"
        Private Const LocalIdColumn As String = "local_id"
        Private Const LocalGuidColumn As String = "local_guid"
        Private Const ChildTableColumn As String = "child_table"
        Private Const ChildLocalIdColumn As String = "child_local_id"
        Private Const ChildLocalGuidColumn As String = "child_local_guid"
        ''' <summary>
        ''' These values equal the two Case labels in GetAttachmentParentTable, which tests the
        ''' literals 1 and 2 itself, so editing these constants alone does not change that mapping.
        ''' </summary>
        Private Const FirstParentType As Integer = 1
        Private Const SecondParentType As Integer = 2
        ''' <summary>
        ''' Same ';' character as FieldSeparator and EntrySeparator below.
        ''' </summary>
        Private Const ListSeparator As Char = ";"c

        ''' <summary>
        ''' Every table the guid step touches, in the order AddGuidColumns visits them, 20 names in
        ''' all. Each outer key and each fixed target table in ForeignKeyColumns, and every member
        ''' of PrimaryTableNames and ExcludedTableNames, also appears in this list.
        ''' </summary>
        Private Shared AllTableNames As List(Of String) = New List(Of String)(
            {StringTable.a(583), StringTable.a(632), StringTable.a(5142), StringTable.a(5744), StringTable.a(5782),
             StringTable.a(1624), StringTable.a(1495), StringTable.a(1461), StringTable.a(1588), StringTable.a(1571),
             StringTable.a(1713), StringTable.a(3400), StringTable.a(4396), StringTable.a(1342), StringTable.a(1484),
             StringTable.a(1150), StringTable.a(1509), StringTable.a(5369), StringTable.a(5983), StringTable.a(6440)})

        ''' <summary>
        ''' Eight names, each of which also appears in AllTableNames.
        ''' </summary>
        Private Shared PrimaryTableNames As List(Of String) = New List(Of String)(
            {StringTable.a(1624), StringTable.a(1495), StringTable.a(1461), StringTable.a(1588), StringTable.a(1571),
             StringTable.a(583), StringTable.a(632), StringTable.a(4396)})

        ''' <summary>
        ''' The outer key is a referencing table, and the inner key is one of its columns. The value
        ''' pairs a second column name with a ColumnSpec. In entries without a resolver, the
        ''' ColumnSpec argument is a name from AllTableNames. In entries with a resolver, that
        ''' argument is instead the row column the resolver reads (StringTable.a(5830), a(1206) or
        ''' a(6516)), so the target is decided row by row. The a(632) table has two columns pointing
        ''' back at itself. Inner keys repeat across tables, e.g. a(5832) and a(5355), so a lookup
        ''' must always go through the outer table name first.
        ''' </summary>
        Private Shared ForeignKeyColumns As Dictionary(Of String, Dictionary(Of String, KeyValuePair(Of String, ColumnSpec))) =
            New Dictionary(Of String, Dictionary(Of String, KeyValuePair(Of String, ColumnSpec))) From _
            {
                {StringTable.a(583),
                 New Dictionary(Of String, KeyValuePair(Of String, ColumnSpec)) From _
                 {
                     {StringTable.a(5832), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(696), New ColumnSpec(StringTable.a(583)))}
                 }},
                {StringTable.a(632),
                 New Dictionary(Of String, KeyValuePair(Of String, ColumnSpec)) From _
                 {
                     {StringTable.a(6325), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(2421), New ColumnSpec(StringTable.a(583)))},
                     {StringTable.a(6652), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(2403), New ColumnSpec(StringTable.a(632)))},
                     {StringTable.a(6317), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(2453), New ColumnSpec(StringTable.a(1571)))},
                     {StringTable.a(6363), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(2433), New ColumnSpec(StringTable.a(1588)))},
                     {StringTable.a(6359), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(2483), New ColumnSpec(StringTable.a(1624)))},
                     {StringTable.a(6351), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(6150), New ColumnSpec(StringTable.a(1461)))},
                     {StringTable.a(6398), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(2473), New ColumnSpec(StringTable.a(1495)))},
                     {StringTable.a(5773), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(6199), New ColumnSpec(StringTable.a(632)))}
                 }},
                {StringTable.a(5744),
                 New Dictionary(Of String, KeyValuePair(Of String, ColumnSpec)) From _
                 {
                     {StringTable.a(5807), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(6222), New ColumnSpec(StringTable.a(5142)))}
                 }},
                {StringTable.a(5782),
                 New Dictionary(Of String, KeyValuePair(Of String, ColumnSpec)) From _
                 {
                     {StringTable.a(5832), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(696), New ColumnSpec(StringTable.a(5830), AddressOf GetAttachmentParentTable))},
                     {StringTable.a(5874), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(705), New ColumnSpec(StringTable.a(632)))},
                     {StringTable.a(6420), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(756), New ColumnSpec(StringTable.a(5142)))}
                 }},
                {StringTable.a(3400),
                 New Dictionary(Of String, KeyValuePair(Of String, ColumnSpec)) From _
                 {
                     {StringTable.a(6389), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(3471), New ColumnSpec(StringTable.a(1588)))},
                     {StringTable.a(6937), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(3547), New ColumnSpec(StringTable.a(1571)))},
                     {StringTable.a(6927), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(3535), New ColumnSpec(StringTable.a(1571)))},
                     {StringTable.a(6973), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(3571), New ColumnSpec(StringTable.a(1571)))},
                     {StringTable.a(5603), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(3557), New ColumnSpec(StringTable.a(1461)))},
                     {StringTable.a(6945), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(3310), New ColumnSpec(StringTable.a(583)))},
                     {StringTable.a(6994), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(3865), New ColumnSpec(StringTable.a(1713)))},
                     {StringTable.a(6531), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(3854), New ColumnSpec(StringTable.a(1624)))},
                     {StringTable.a(6989), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(3900), New ColumnSpec(StringTable.a(1624)))},
                     {StringTable.a(6579), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(3920), New ColumnSpec(StringTable.a(1495)))},
                     {StringTable.a(7038), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(3909), New ColumnSpec(StringTable.a(1495)))}
                 }},
                {StringTable.a(4396),
                 New Dictionary(Of String, KeyValuePair(Of String, ColumnSpec)) From _
                 {
                     {StringTable.a(7022), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(4442), New ColumnSpec(StringTable.a(632)))}
                 }},
                {StringTable.a(5369),
                 New Dictionary(Of String, KeyValuePair(Of String, ColumnSpec)) From _
                 {
                     {StringTable.a(5355), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(1241), New ColumnSpec(StringTable.a(1206), AddressOf GetTableNameValue))}
                 }},
                {StringTable.a(5983),
                 New Dictionary(Of String, KeyValuePair(Of String, ColumnSpec)) From _
                 {
                     {StringTable.a(5355), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(1241), New ColumnSpec(StringTable.a(1206), AddressOf GetTableNameValue))}
                 }},
                {StringTable.a(6440),
                 New Dictionary(Of String, KeyValuePair(Of String, ColumnSpec)) From _
                 {
                     {StringTable.a(6473), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(6281), New ColumnSpec(StringTable.a(1206), AddressOf GetLocalTableValue))},
                     {StringTable.a(6496), New KeyValuePair(Of String, ColumnSpec)(StringTable.a(6276), New ColumnSpec(StringTable.a(6516), AddressOf GetChildTableValue))}
                 }}
            }

        ''' <summary>
        ''' Two names from AllTableNames that IsExcludedTable tests against. The a(3400) table is
        ''' excluded here yet still has eleven entries in ForeignKeyColumns, so membership in this
        ''' set does not remove a table from that map.
        ''' </summary>
        Private Shared ExcludedTableNames As HashSet(Of String) =
            New HashSet(Of String)({StringTable.a(3400), StringTable.a(1484)})

        ''' <summary>
        ''' Shared field initializers run once, in textual order, when the class is first used, so
        ''' this value is fixed for the rest of the run.
        ''' </summary>
        Private Shared SpecialChar As Char = CharCodes.b(30)

        ''' <summary>
        ''' Only KeyValueSeparator differs from ';'. FieldSeparator, EntrySeparator and
        ''' ListSeparator are the same character, so splitting on any of them gives identical
        ''' pieces.
        ''' </summary>
        Private Const KeyValueSeparator As Char = ":"c
        Private Const FieldSeparator As Char = ";"c
        Private Const EntrySeparator As Char = ";"c

#End Region

        ''' <summary>
        ''' Resolver for the a(5832) column of the a(5782) table, choosing the referenced table from
        ''' the row's parent-type cell. Example: a cell holding 1 resolves to the a(632) table, 2
        ''' resolves to the a(583) table, and any other number resolves to Nothing.
        ''' </summary>
        Private Shared Function GetAttachmentParentTable(ByVal row As Dictionary(Of String, Object)) As String
            ' CInt turns a Nothing cell into 0, which falls to Case Else. A numeric string such as
            ' "2" is converted and matched, while DBNull.Value throws InvalidCastException.
            Select Case CInt(row(StringTable.a(5830)))
                Case 2
                    Return StringTable.a(583)
                Case 1
                    Return StringTable.a(632)
                ' Nothing means the row names no known parent table, so anything consuming this
                ' resolver must handle a missing target.
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Resolver used by the a(5369) and a(5983) entries, which returns the row's a(1206) cell
        ''' as the name of the table the row refers to.
        ''' </summary>
        Private Shared Function GetTableNameValue(ByVal row As Dictionary(Of String, Object)) As String
            Return CStr(row(StringTable.a(1206)))
        End Function

        ''' <summary>
        ''' Same body and same a(1206) cell as GetTableNameValue, but wired only to the a(6473)
        ''' column of the a(6440) table. Changing this method affects that one entry alone.
        ''' </summary>
        Private Shared Function GetLocalTableValue(ByVal row As Dictionary(Of String, Object)) As String
            Return CStr(row(StringTable.a(1206)))
        End Function

        ''' <summary>
        ''' Resolver for the a(6496) column of the a(6440) table. It reads the a(6516) cell, which
        ''' is also the column name carried by that entry's ColumnSpec.
        ''' </summary>
        Private Shared Function GetChildTableValue(ByVal row As Dictionary(Of String, Object)) As String
            Return CStr(row(StringTable.a(6516)))
        End Function

        ''' <summary>
        ''' Exact match against the two excluded names using the default string comparer, so the
        ''' test is case-sensitive, and a Nothing name simply returns False.
        ''' </summary>
        Private Shared Function IsExcludedTable(ByVal tableName As String) As Boolean
            Return ExcludedTableNames.Contains(tableName)
        End Function

        ''' <summary>
        ''' Adds the uniqueidentifier column to each of the 20 tables in AllTableNames, one call per
        ''' table in list order.
        ''' </summary>
        Private Shared Sub AddGuidColumns(ByVal editor As SchemaEditor)
            For Each tableName As String In AllTableNames
                ' DirectCast needs the editor passed in to actually be a TableBuilder. Otherwise
                ' InvalidCastException is raised on the first pass, before any table is altered.
                ' The column-name argument is the same StringTable.a(995) key that GetGuidValue
                ' reads from rows.
                DirectCast(editor, TableBuilder).al(tableName, StringTable.a(995), VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
            Next
        End Sub

    End Class

End Class
