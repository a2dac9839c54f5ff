' Rewrites stored rows during a schema upgrade so that integer IDs, including IDs packed into
' semicolon lists and field/value pair strings, become GUIDs. RunMigration drives the work: it
' builds one map per table from old integer IDs to new GUIDs and passes that same map to most
' later steps. The Migrate methods and CopyColumnValues share one pattern: read rows from the
' editor, build a per-row dictionary of changed columns, keep the row GUID in a parallel list, and
' hand both lists to the editor together. FilteredStep packages that read-transform-write pattern
' for reuse, and AttachmentFormatter re-encodes one column in each of two tables.
Partial Friend NotInheritable Class DataMigrator

#Region "Upgrade to v4.0"

    Partial Private Class MigrationSteps

        ''' <summary>
        ''' Table names whose old-ID maps MigrateDefaultValues rebuilds; every name must also be a
        ''' key of the GUID map dictionary, or the lookup there throws.
        ''' </summary>
        Private Shared SecondaryTableNames As List(Of String)

        ''' <summary>
        ''' Kind reported by ParseIntListWithKind; MigrateContextLinks translates a list only when
        ''' the kind is Multiple, so None and Single values keep their original text.
        ''' </summary>
        Private Enum RecurrenceKind
            None
            [Single]
            Multiple
        End Enum

        ''' <summary>
        ''' Parsed together with an old ID by TryParseKindAndId and written back beside the new
        ''' GUID, so a value keeps its kind across the upgrade.
        ''' </summary>
        Public Enum ContextKind
            [Default]
            Strict
            Lenient
        End Enum

        Private Class TicketFields
            Public Const StatusField As String = "status"
            Public Const PriorityField As String = "priority"
            Public Const TypeField As String = "type"
            Public Const AssignedToField As String = "assignedto"
            Public Const ContextField As String = "context"
        End Class

        ''' <summary>
        ''' Describes a column either by name alone or by a target table plus a resolver that picks
        ''' the table from each row's data; HasResolver records which constructor built it.
        ''' </summary>
        Private Structure ColumnSpec
            Public ReadOnly ColumnName As String
            Public ReadOnly HasResolver As Boolean
            Public ReadOnly TargetTable As String
            Private ReadOnly _resolver As Func(Of Dictionary(Of String, Object), String)

            Public ReadOnly Property GetForeignTable As Func(Of Dictionary(Of String, Object), String)
                Get
                    ' The column name is copied to a local first because a lambda inside a
                    ' structure cannot reference instance members; the returned function ignores
                    ' the row data and always yields that name. A spec built with the resolver
                    ' constructor but given Nothing as resolver falls through here and yields
                    ' Nothing, since that constructor leaves ColumnName empty.
                    If _resolver Is Nothing Then
                        Dim columnValue As String = ColumnName
                        Return Function(itemData As Dictionary(Of String, Object)) columnValue
                    End If
                    Return _resolver
                End Get
            End Property

            Public Sub New(name As String)
                ColumnName = name
                HasResolver = False
                TargetTable = Nothing
                _resolver = Nothing
            End Sub

            Public Sub New(foreignTable As String, resolver As Func(Of Dictionary(Of String, Object), String))
                ColumnName = Nothing
                HasResolver = True
                TargetTable = foreignTable
                _resolver = resolver
            End Sub
        End Structure

        ''' <summary>
        ''' Rewrites the pair-encoded column of every row: the pair string is parsed into
        ''' field/value pairs, each field is translated according to its name using the map that
        ''' MapKindToLabel selects, and the pairs are joined back. uids and values grow together, so
        ''' position i in both lists refers to the same row.
        ''' </summary>
        Private Shared Sub MigrateContextLinks(editor As SchemaEditor, oldIdsToGuidsMaps As Dictionary(Of String, Dictionary(Of Integer, Guid)))
            Dim uids As New List(Of Guid)
            Dim values As New List(Of Dictionary(Of String, Object))
            For Each itemData In editor.[as](StringTable.a(1713), Nothing, Nothing, New String() {StringTable.a(995), StringTable.a(6715)})
                uids.Add(CType(itemData(StringTable.a(995)), Guid))
                ' Only the rebuilt pair column is placed in this row's dictionary, so no other
                ' column is included in what is handed back.
                Dim itemValuesCopy As New Dictionary(Of String, Object)
                values.Add(itemValuesCopy)

                Dim fieldValuesOriginal As Dictionary(Of String, String) = ParsePairs(CStr(itemData(StringTable.a(6715))))
                Dim fieldValuesCopy As New Dictionary(Of String, String)
                For Each kvpField In fieldValuesOriginal
                    Dim fieldName As String = kvpField.Key
                    Dim fieldValue As String = kvpField.Value
                    Dim tableName = MapKindToLabel(fieldName)

                    Dim newValue As String
                    Select Case fieldName
                        Case StringTable.a(13192)
                            Dim dataType As ContextKind
                            Dim oldId As Integer
                            If TryParseKindAndId(fieldValue, dataType, oldId) Then
                                If oldIdsToGuidsMaps.ContainsKey(tableName) AndAlso oldIdsToGuidsMaps(tableName).ContainsKey(oldId) Then
                                    ' Example: a value parsed to kind Strict and old ID 12 is
                                    ' written as Strict with the GUID stored under key 12 in that
                                    ' table's map.
                                    fieldValuesCopy.Add(fieldName, FormatKindAndGuid(dataType, oldIdsToGuidsMaps(tableName)(oldId)))
                                Else
                                    Logger.o(StringTable.a(13934), Nothing)
                                End If
                            Else
                                ' A value that cannot be parsed is logged and copied through as it
                                ' stood.
                                Logger.o(StringTable.a(13934), Nothing)
                                fieldValuesCopy.Add(fieldName, fieldValue)
                            End If

                        Case StringTable.a(13849)
                            Dim listKind As RecurrenceKind
                            Dim oldCategoryIds As List(Of Integer) = ParseIntListWithKind(fieldValue, listKind)
                            ' Translation needs both the Multiple kind and a parsed list; any
                            ' other result keeps the original text.
                            If listKind = RecurrenceKind.Multiple AndAlso oldCategoryIds IsNot Nothing Then
                                ' Translate the IDs to GUIDs and the GUIDs to their string values
                                Dim categoryGuids = MapIdsToGuids(tableName, oldCategoryIds, oldIdsToGuidsMaps, True)
                                newValue = JoinGuids(categoryGuids, ";"c)
                            Else
                                newValue = fieldValue
                            End If

                            fieldValuesCopy.Add(fieldName, newValue)

                        Case StringTable.a(13840)
                            ' Translate the IDs to GUIDs and the GUIDs to their string values
                            Dim oldTaskIds = ParseIntList(fieldValue, ";"c)
                            ' Example: "4;9" parses to 4 and 9, each is mapped through the
                            ' selected table's map, and JoinGuids joins the results with
                            ' semicolons.
                            Dim newTaskGuids = MapIdsToGuids(tableName, oldTaskIds, oldIdsToGuidsMaps, False)
                            newValue = JoinGuids(newTaskGuids, ";"c)

                            fieldValuesCopy.Add(fieldName, newValue)

                        ' Two field names take the same semicolon-list translation.
                        Case StringTable.a(13839), StringTable.a(673)
                            ' Translate the IDs to GUIDs and the GUIDs to their string values
                            Dim oldFileIds = ParseIntList(fieldValue, ";"c)
                            Dim newFileGuids = MapIdsToGuids(tableName, oldFileIds, oldIdsToGuidsMaps, False)
                            newValue = JoinGuids(newFileGuids, ";"c)

                            fieldValuesCopy.Add(fieldName, newValue)

                        ' Fields with no translation rule are copied unchanged, so unrecognised
                        ' fields survive the rewrite.
                        Case Else
                            fieldValuesCopy.Add(fieldName, fieldValue)
                    End Select
                Next

                itemValuesCopy(StringTable.a(6715)) = JoinPairs(fieldValuesCopy)
            Next

            ' Called once after the loop with all rows, even when both lists are empty.
            editor.ay(StringTable.a(1713), values, uids)
        End Sub

        ''' <summary>
        ''' Writes the same numeric value into each row listed in uids: one past the largest old ID
        ''' in one table's map, or 1 when that map is empty.
        ''' </summary>
        Private Shared Sub MigrateNewIds(editor As SchemaEditor, oldIdsToGuidsMaps As Dictionary(Of String, Dictionary(Of Integer, Guid)))
            Dim uids = editor.ap(StringTable.a(3400), Nothing)
            Dim values As New List(Of Dictionary(Of String, Object))

            Dim newOldTaskId = 1
            ' Example: keys 3, 7 and 20 give 21. That table's map must exist or the indexer
            ' throws, and Max is called only when Count > 0 because it throws on an empty
            ' sequence.
            If oldIdsToGuidsMaps(StringTable.a(632)).Count > 0 Then newOldTaskId = oldIdsToGuidsMaps(StringTable.a(632)).Keys.Max() + 1

            For Each structureGuid In uids
                Dim itemValues As New Dictionary(Of String, Object)
                values.Add(itemValues)

                itemValues.Add(StringTable.a(6296), newOldTaskId)
            Next

            editor.ay(StringTable.a(3400), values, uids)
        End Sub

        ''' <summary>
        ''' Replaces keyField with the Key of the ForeignKeyMap entry found first by the row's
        ''' nameField value and then by its keyField value. Rows with a null name or key, or with no
        ''' match at either level, stay out of both lists, so only matched rows are passed on.
        ''' </summary>
        Private Shared Sub CopyColumnValues(editor As SchemaEditor, tableName As String, nameField As String, keyField As String)
            Dim uids As New List(Of Guid)
            Dim values As New List(Of Dictionary(Of String, Object))

            For Each itemData In editor.[as](tableName, Nothing, Nothing, New String() {StringTable.a(995), nameField, keyField})
                Dim translationName = CStr(itemData(nameField))
                Dim translationKey = CStr(itemData(keyField))
                If translationName IsNot Nothing AndAlso translationKey IsNot Nothing AndAlso ForeignKeyMap.ContainsKey(translationName) Then
                    Dim translationInfo = ForeignKeyMap(translationName)
                    If translationInfo.ContainsKey(translationKey) Then
                        uids.Add(CType(itemData(StringTable.a(995)), Guid))
                        Dim itemValues As New Dictionary(Of String, Object)
                        values.Add(itemValues)
                        itemValues(keyField) = translationInfo(translationKey).Key
                    End If
                End If
            Next

            editor.ay(tableName, values, uids)
        End Sub

        ''' <summary>
        ''' Puts the GUID that the FilterID setting maps to into one column of every row of the
        ''' table. If that table's map is absent or lacks the ID, no row is added and both lists
        ''' stay empty.
        ''' </summary>
        Private Shared Sub MigrateFilterIds(editor As SchemaEditor, oldIdsToGuidsMaps As Dictionary(Of String, Dictionary(Of Integer, Guid)))
            Dim uids As New List(Of Guid)
            Dim values As New List(Of Dictionary(Of String, Object))

            For Each itemData In editor.[as](StringTable.a(3400), Nothing, Nothing, New String() {StringTable.a(995)})
                ' Look up the GUID based on the old ID setting
                Dim oldDefaultType = AppContext.Settings.w.bs.FilterID

                If oldIdsToGuidsMaps.ContainsKey(StringTable.a(1713)) AndAlso oldIdsToGuidsMaps(StringTable.a(1713)).ContainsKey(oldDefaultType) Then
                    uids.Add(CType(itemData(StringTable.a(995)), Guid))
                    Dim itemValues As New Dictionary(Of String, Object)
                    values.Add(itemValues)
                    itemValues.Add(StringTable.a(4007), oldIdsToGuidsMaps(StringTable.a(1713))(oldDefaultType))
                End If
            Next

            editor.ay(StringTable.a(3400), values, uids)
        End Sub

        Private Shared Sub MigrateParentLinks(editor As SchemaEditor, oldIdsToGuidsMaps As Dictionary(Of String, Dictionary(Of Integer, Guid)), tableName As String, fieldName As String, targetTableName As String)
            ' Translate the field value from old IDs to GUIDs
            Dim uids As New List(Of Guid)
            Dim values As New List(Of Dictionary(Of String, Object))

            ' Every row is included: the semicolon list in fieldName is parsed as old IDs of
            ' targetTableName and replaced by the matching GUIDs, which Adapt turns from nullable
            ' GUIDs into objects so JoinValues can join them with semicolons.
            For Each itemData In editor.[as](tableName, Nothing, Nothing, New String() {StringTable.a(995), fieldName})
                uids.Add(CType(itemData(StringTable.a(995)), Guid))
                Dim itemValues As New Dictionary(Of String, Object)
                values.Add(itemValues)
                Dim fieldValue As String = CStr(itemData(fieldName))
                ' Get the IDs
                Dim oldIds = ParseIntList(fieldValue, ";"c)
                ' Translate the GUIDs to their string representation
                itemValues(fieldName) = JoinValues(ListHelpers.Adapt(Of Guid?, Object)(MapIdsToGuids(targetTableName,
                                                                                                    oldIds,
                                                                                                    oldIdsToGuidsMaps, True)),
                                                   ";"c, "")
            Next

            editor.ay(tableName, values, uids)
        End Sub

        Private Shared Sub MigrateDefaultValues(editor As SchemaEditor, oldIdsToGuidsMaps As Dictionary(Of String, Dictionary(Of Integer, Guid)))
            ' Runs only when the flag column of the first row is true; that table must have at
            ' least one row or the read at index 0 throws. It then builds, per name in
            ' SecondaryTableNames, an old-ID-to-GUID map limited to rows matching a formatted
            ' filter, and writes the serialized maps to every row.
            If CBool(editor.[as](StringTable.a(3400), Nothing, Nothing, New String() {StringTable.a(6107)})(0)(StringTable.a(6107))) Then
                Dim columnMaps As New Dictionary(Of String, Dictionary(Of Integer, Guid))
                For Each columnName In SecondaryTableNames
                    Dim columnOldIdsToGuidsMap As New Dictionary(Of Integer, Guid)
                    columnMaps(columnName) = columnOldIdsToGuidsMap

                    ' Inverts the table's map so each GUID leads back to its old ID; ToDictionary
                    ' throws if two old IDs share one GUID, and the lookup below throws for a row
                    ' GUID absent from the map.
                    Dim guidToOldIdMap = oldIdsToGuidsMaps(columnName).ToDictionary(Function(kvp As KeyValuePair(Of Integer, Guid)) kvp.Value,
                                                                                    Function(kvp As KeyValuePair(Of Integer, Guid)) kvp.Key)
                    For Each itemData In editor.[as](columnName, String.Format(StringTable.a(13974), StringTable.a(5315)), Nothing, New String() {StringTable.a(995)})
                        Dim itemGuid As Guid = CType(itemData(StringTable.a(995)), Guid)
                        ' Example: an old map {5 → G1, 8 → G2} where only G2 matches the filter
                        ' yields {8 → G2}.
                        columnOldIdsToGuidsMap(guidToOldIdMap(itemGuid)) = itemGuid
                    Next
                Next

                Dim uids As New List(Of Guid)
                Dim values As New List(Of Dictionary(Of String, Object))
                For Each itemData In editor.[as](StringTable.a(3400), Nothing, Nothing, New String() {StringTable.a(995)})
                    uids.Add(CType(itemData(StringTable.a(995)), Guid))
                    Dim itemValues As New Dictionary(Of String, Object)
                    values.Add(itemValues)
                    ' Every row gets identical text, since columnMaps is complete before this loop
                    ' starts.
                    itemValues(StringTable.a(6268)) = BuildKeyList(columnMaps)
                Next
                editor.ay(StringTable.a(3400), values, uids)
            End If
        End Sub

        ''' <summary>
        ''' Serializes a map of maps by appending string-table fragments: Nothing gives one fixed
        ''' fragment; otherwise an opening fragment, then each outer key between two copies of one
        ''' wrapper fragment followed by its inner map, entries split by a separator fragment, then
        ''' a closing fragment.
        ''' </summary>
        Private Shared Function BuildKeyList(maps As Dictionary(Of String, Dictionary(Of Integer, Guid))) As String
            Dim byte_Text As New Text.StringBuilder
            If maps Is Nothing Then
                byte_Text.Append(StringTable.a(14011))
            Else
                byte_Text.Append(StringTable.a(13966))
                ' The first-entry flag puts the separator only between entries, so two tables give
                ' one separator and a single table gives none.
                Dim firstKvp As Boolean = True
                For Each kvp In maps
                    If firstKvp Then
                        firstKvp = False
                    Else
                        byte_Text.Append(StringTable.a(10218))
                    End If
                    byte_Text.Append(StringTable.a(13964))
                    byte_Text.Append(kvp.Key)
                    byte_Text.Append(StringTable.a(13954))
                    ' An inner map of Nothing is written with the same fragment as a null outer
                    ' map.
                    If kvp.Value Is Nothing Then
                        byte_Text.Append(StringTable.a(14011))
                    Else
                        Dim firstInnerKvp As Boolean = True
                        byte_Text.Append(StringTable.a(13966))
                        For Each kvpInner In kvp.Value
                            If firstInnerKvp Then
                                firstInnerKvp = False
                            Else
                                byte_Text.Append(StringTable.a(10218))
                            End If
                            ' Each inner entry is the wrapper fragment, the old ID, a pair
                            ' fragment, the GUID's ToString and the wrapper again; entries appear
                            ' in the dictionary's enumeration order.
                            byte_Text.Append(StringTable.a(13964))
                            byte_Text.Append(kvpInner.Key)
                            byte_Text.Append(StringTable.a(13953))
                            byte_Text.Append(kvpInner.Value.ToString)
                            byte_Text.Append(StringTable.a(13964))
                        Next
                        byte_Text.Append(StringTable.a(13957))
                    End If
                Next
                byte_Text.Append(StringTable.a(13957))
            End If

            Return byte_Text.ToString()
        End Function

        ''' <summary>
        ''' Order matters: GUID columns are added and the old-ID map is built before any step that
        ''' translates IDs, and the same map object is passed to every later step that takes one.
        ''' </summary>
        Public Shared Sub RunMigration(context As DatabaseSchemaContext)
            ' Add GUID fields for ID fields and convert IDs to GUIDs
            AddGuidColumns(context)
            ' Keyed by table name, then by old integer ID.
            Dim oldIdsToGuidsMaps = CreateGuidMaps(context)
            ClearTableChanges(context)
            AddGuidColumns2(context)
            SaveTaskGuidMap(context, oldIdsToGuidsMaps)
            SaveCheckedStatuses(context)
            RemapForeignKeys(context, oldIdsToGuidsMaps)
            RemapSemicolonIds(context, oldIdsToGuidsMaps)
            MigrateContextLinks(context, oldIdsToGuidsMaps)

            ' Reads the largest old ID in one table's map, so it depends on the map built above.
            MigrateNewIds(context, oldIdsToGuidsMaps)
            CopyColumnValues(context, StringTable.a(5369), StringTable.a(1206), StringTable.a(1197))
            CopyColumnValues(context, StringTable.a(6440), StringTable.a(1206), StringTable.a(1197))

            MigrateFilterIds(context, oldIdsToGuidsMaps)

            ' The two calls translate two different fields of the same table, each against its own
            ' target table's map.
            MigrateParentLinks(context, oldIdsToGuidsMaps, StringTable.a(3400), StringTable.a(6116), StringTable.a(5369))
            MigrateParentLinks(context, oldIdsToGuidsMaps, StringTable.a(3400), StringTable.a(5695), StringTable.a(5983))

            ' Runs last and needs a map for every table in SecondaryTableNames.
            MigrateDefaultValues(context, oldIdsToGuidsMaps)
        End Sub
    End Class

    ''' <summary>
    ''' Reusable read-transform-write step: Apply reads TableName with FilterColumn, optionally
    ''' reorders the rows, asks RowFactory for each row's changes and hands only the changed rows
    ''' on.
    ''' </summary>
    Private Class FilteredStep
        Public IdColumn As String
        Public TableName As String
        Public FilterColumn As String
        Public OrderBy As Func(Of IEnumerable(Of Dictionary(Of String, Object)), IOrderedEnumerable(Of Dictionary(Of String, Object)))
        Public RowFactory As Func(Of Guid, Dictionary(Of String, Object), Dictionary(Of String, Object))
        Public OnChanged As Action

        ''' <summary>
        ''' IdColumn defaults to the same ID column name the migration steps use; FilterColumn,
        ''' OrderBy and OnChanged stay Nothing until the caller sets them.
        ''' </summary>
        Public Sub New(relatedTableName As String, Optional selectorMap As Func(Of Guid, Dictionary(Of String, Object), Dictionary(Of String, Object)) = Nothing)
            Me.IdColumn = StringTable.a(995)
            ArgumentGuard.a(relatedTableName, StringTable.a(7753))

            Me.TableName = relatedTableName
            Me.RowFactory = selectorMap
        End Sub

        Public Sub Apply(editor As SchemaEditor)
            ' RowFactory is optional in the constructor but checked here, before any rows are
            ' read.
            ArgumentGuard.c(Me.RowFactory, StringTable.a(14012))

            Dim uids = New List(Of Guid)
            Dim values = New List(Of Dictionary(Of String, Object))
            Dim selectedItems = editor.[as](Me.TableName, Me.FilterColumn, Nothing, Nothing)
            If Me.OrderBy IsNot Nothing Then
                ' ToList materializes the ordering once, so the loop below does not re-run
                ' OrderBy.
                selectedItems = Me.OrderBy(selectedItems).ToList()
            End If

            For Each selectedItem In selectedItems
                Dim itemUid = CType(selectedItem(Me.IdColumn), Guid)
                Dim itemValue = Me.RowFactory(itemUid, selectedItem)
                ' A Nothing or empty dictionary from RowFactory marks the row as unchanged, and it
                ' stays out of both lists.
                If itemValue IsNot Nothing AndAlso itemValue.Count > 0 Then
                    uids.Add(itemUid)
                    values.Add(itemValue)
                End If
            Next

            ' OnChanged fires once, before the write, and only when at least one row changed; with
            ' no changes neither the callback nor the write happens.
            If uids.Count > 0 Then
                If Me.OnChanged IsNot Nothing Then
                    Me.OnChanged()
                End If

                editor.ay(Me.TableName, values, uids)
            End If
        End Sub
    End Class

    Partial Private Class AttachmentFormatter

        ''' <summary>
        ''' Runs the issue step before the context step; each re-encodes one column of one table
        ''' through ReencodeColumn.
        ''' </summary>
        Public Shared Sub RunAll(schema As DatabaseSchema)
            RunIssueSteps(schema)
            RunContextSteps(schema)
        End Sub

        Public Shared Sub RunIssueSteps(schema As DatabaseSchema)
            ReencodeColumn(schema, StringTable.a(632), StringTable.a(19300), StringTable.a(5153))
        End Sub

        Public Shared Sub RunContextSteps(schema As DatabaseSchema)
            ReencodeColumn(schema, StringTable.a(583), StringTable.a(6459), StringTable.a(5176))
        End Sub
    End Class

#End Region

End Class
