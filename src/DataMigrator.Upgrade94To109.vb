' Holds helper classes, each of which rewrites one part of the stored data through a SchemaEditor.
' Each step reads rows with SelectRows and builds two parallel lists: row GUIDs and partial row
' dictionaries that carry only the columns to write. It then sends the whole batch in one
' UpdateRows call, followed by InsertRows where change records are produced. Table and column
' names come from numbered StringTable entries. The steps share no in-memory state, and
' ExportAllTables is the only place shown where one step drives another.
Partial Friend NotInheritable Class DataMigrator

    Partial Private Class TaskTableNames

        ''' <summary>
        '''   Moves the parent references of tasks outside a tree to the archived column and records each change.
        ''' </summary>
        Public Shared Sub ExportTaskTree(ByVal editor As SchemaEditor)
            ' taskIds and taskRows are parallel lists, so index n of one must match index n of the
            ' other when both are passed to UpdateRows.
            Dim taskIds As New List(Of Guid)
            Dim taskRows As New List(Of Dictionary(Of String, Object))
            Dim changeRows As New List(Of Dictionary(Of String, Object))
            ' One timestamp is taken before the loop, so every change record written by this call
            ' carries the same date.
            Dim changeDate As DateTime = DateTime.UtcNow

            ' Only rows that pass the filter built from entry 15177 are read, and only the id, old
            ' parent and master-id columns are fetched.
            For Each row As Dictionary(Of String, Object) In editor.SelectRows(StringTable.GetString(632), String.Format(StringTable.GetString(15177), StringTable.GetString(2421), StringTable.GetString(2403)), Nothing, New String() {StringTable.GetString(995), StringTable.GetString(2403), StringTable.GetString(5315)})
                taskIds.Add(DirectCast(row(StringTable.GetString(995)), Guid))
                Dim taskRow As New Dictionary(Of String, Object)
                taskRows.Add(taskRow)
                ' The value of column 2403 moves into column 2224: the first column is cleared and
                ' the second gets the old GUID. The DirectCast needs the selected value to be a
                ' Guid.
                taskRow(StringTable.GetString(2403)) = Nothing
                taskRow(StringTable.GetString(2224)) = DirectCast(row(StringTable.GetString(2403)), Guid)

                ' A master id of 0 means no change record is written, but the task update above is
                ' still queued for that row.
                Dim masterId As Integer = CInt(row(StringTable.GetString(5315)))
                If masterId = 0 Then
                    Continue For
                End If

                Dim changeRow As New Dictionary(Of String, Object)
                changeRows.Add(changeRow)
                changeRow(StringTable.GetString(995)) = Guid.NewGuid()
                changeRow(StringTable.GetString(1206)) = StringTable.GetString(632)
                changeRow(StringTable.GetString(1197)) = StringTable.GetString(2403)
                ' taskIds.Last() is the GUID added for this same row at the top of the loop, so
                ' each change record points at the task it describes.
                changeRow(StringTable.GetString(1241)) = taskIds.Last()
                changeRow(StringTable.GetString(5967)) = masterId
                changeRow(StringTable.GetString(5346)) = changeDate
            Next

            ' The task updates are sent before the change records are inserted, as two separate
            ' batch calls on the editor.
            editor.UpdateRows(StringTable.GetString(632), taskRows, taskIds)
            editor.InsertRows(StringTable.GetString(5369), changeRows)
        End Sub

    End Class

    ''' <summary>
    ''' Clears the pending-push state of settings rows whose stored table map cannot be parsed or
    ''' does not hold exactly one entry per name in TableNames.
    ''' </summary>
    Private Class SyncTableRegistry
        Private Const SettingsTable As String = "settings"
        Private Const TreeTable As String = "tree"
        Private Const TasksTable As String = "tasks"
        Private Const TypesTable As String = "types"
        Private Const ContextsTable As String = "contexts"
        Private Const ContactsTable As String = "contacts"
        Private Const PrioritiesTable As String = "priorities"
        Private Const StatusesTable As String = "statuses"
        Private Const RemindersTable As String = "reminders"
        Private Const GuidColumn As String = "guid"
        Private Const MasterIdColumn As String = "master_id"
        Private Const PushPending As String = "push_pending"
        Private Const PushPendingPushId As String = "push_pending_push_id"
        Private Const PushPendingLocalSyncAt As String = "push_pending_local_sync_at"
        Private Const PushPendingLocalChangesDeleteList As String = "push_pending_local_changes_delete_list"
        Private Const PushPendingLocalDeletionsDeleteList As String = "push_pending_local_deletions_delete_list"
        Private Const PushPendingFakeLocalIds As String = "push_pending_fake_local_ids"

        ''' <summary>
        ''' This list holds eight entries, and ReconcileTables compares only their count against the
        ''' parsed map's key count.
        ''' </summary>
        Private Shared TableNames As New List(Of String)(New String() {
            StringTable.GetString(1624),
            StringTable.GetString(1495),
            StringTable.GetString(1461),
            StringTable.GetString(1588),
            StringTable.GetString(1571),
            StringTable.GetString(583),
            StringTable.GetString(632),
            StringTable.GetString(4396)
        })

        ''' <summary>
        ''' Hand-written state-machine parser for a two-level map: string keys at the outer level,
        ''' each mapped to a nested object of integer ids and 36-character GUID strings, or to a
        ''' null token. Any syntax error throws ApplicationException.
        ''' </summary>
        Private Shared Function ParseTableMap(ByVal text As String) As Dictionary(Of String, IDictionary(Of Integer, Guid))
            ' Null, empty, or the whole text equal to entry 14011 (the same four-character token
            ' accepted as a null value below) yields Nothing instead of an empty map.
            If String.IsNullOrEmpty(text) OrElse text = StringTable.GetString(14011) Then
                Return Nothing
            End If

            Dim result As New Dictionary(Of String, IDictionary(Of Integer, Guid))
            Dim i As Integer = 0
            ' The parser advances one character per loop pass. Some states consume extra
            ' characters by moving i forward before the shared increment at the end of the loop.
            Dim state As ParseState = ParseState.OpenBrace
            Dim keyStart As Integer = 0
            Dim keyLength As Integer = 0
            Dim id As Integer = 0
            Dim tableMap As Dictionary(Of Integer, Guid) = Nothing

            Do While i < text.Length
                Select Case state
                    Case ParseState.OpenBrace
                        If text(i) <> "{"c Then
                            Throw New ApplicationException(StringTable.GetString(15201))
                        End If
                        state = ParseState.KeyStart

                    Case ParseState.KeyStart
                        ' An empty outer object "{}" goes straight to the closing state and
                        ' returns an empty map.
                        If text(i) = "}"c Then
                            state = ParseState.Failed
                        Else
                            If text(i) <> """"c Then
                                Throw New ApplicationException(StringTable.GetString(15272))
                            End If
                            state = ParseState.KeyName
                            keyStart = i + 1
                        End If

                    ' Key characters are skipped until the terminator from entry 13964. The key is
                    ' then cut out by keyStart and keyLength, so no escape sequences are handled.
                    Case ParseState.KeyName
                        If text(i) = StringTable.GetString(13964) Then
                            keyLength = i - keyStart
                            state = ParseState.KeyEnd
                        End If

                    Case ParseState.KeyEnd
                        If text(i) <> ":"c Then
                            Throw New ApplicationException(StringTable.GetString(14874))
                        End If
                        state = ParseState.ValueStart

                    Case ParseState.ValueStart
                        If text(i) = "{"c Then
                            tableMap = New Dictionary(Of Integer, Guid)
                            ' A repeated outer key overwrites the earlier entry, so the last
                            ' occurrence wins.
                            result(text.Substring(keyStart, keyLength)) = tableMap
                            state = ParseState.TableStart
                        ElseIf i + 4 <= text.Length AndAlso text.Substring(i, 4) = StringTable.GetString(14011) Then
                            result(text.Substring(keyStart, keyLength)) = Nothing
                            ' i moves 3 here and 1 more at the end of the loop, which skips
                            ' exactly the four token characters.
                            i += 3
                            state = ParseState.AfterValue
                        Else
                            Throw New ApplicationException(StringTable.GetString(14930) & text(i) & StringTable.GetString(15004))
                        End If

                    ' Characters other than a comma or a closing brace are ignored here, so
                    ' whitespace between entries is tolerated in this state only.
                    Case ParseState.AfterValue
                        If text(i) = ","c Then
                            state = ParseState.KeyStart
                        ElseIf text(i) = "}"c Then
                            state = ParseState.Failed
                        End If

                    ' A nested "{}" is accepted and leaves an empty id map under that key.
                    Case ParseState.TableStart
                        If text(i) = "}"c Then
                            state = ParseState.AfterValue
                        Else
                            If text(i) <> """"c Then
                                Throw New ApplicationException(StringTable.GetString(15033))
                            End If
                            state = ParseState.GuidKeyName
                            keyStart = i + 1
                        End If

                    Case ParseState.GuidKeyName
                        If text(i) = StringTable.GetString(13964) Then
                            keyLength = i - keyStart
                            state = ParseState.GuidKeyEnd
                            ' The id must parse as an Integer, for example "12" gives 12.
                            ' Otherwise parsing stops with an exception, and a repeated id later
                            ' overwrites the earlier GUID.
                            If Not Integer.TryParse(text.Substring(keyStart, keyLength), id) Then
                                Throw New ApplicationException(StringTable.GetString(15092))
                            End If
                        End If

                    Case ParseState.GuidKeyEnd
                        If text(i) <> ":"c Then
                            Throw New ApplicationException(StringTable.GetString(15651))
                        End If
                        state = ParseState.GuidValueStart

                    Case ParseState.GuidValueStart
                        If text(i) <> """"c Then
                            Throw New ApplicationException(StringTable.GetString(15716))
                        End If
                        state = ParseState.GuidValue

                    Case ParseState.GuidValue
                        ' The GUID text must be exactly 36 characters starting at i. For example,
                        ' at i = 10 in a 50-character text, 46 ≤ 50 passes, characters 10 to 45
                        ' are read, and the closing quote is expected at 46.
                        If i + 36 > text.Length Then
                            Throw New ApplicationException(StringTable.GetString(15836))
                        End If
                        Dim parsed As Guid? = Nothing
                        Try
                            ' Format and overflow errors are swallowed so that parsed stays empty.
                            ' The failure is then reported through the parser's own
                            ' ApplicationException.
                            parsed = New Guid(text.Substring(i, 36))
                        Catch ex As FormatException
                        Catch ex As OverflowException
                        End Try
                        If parsed.HasValue Then
                            tableMap(id) = parsed.Value
                            ' i moves 35 here and 1 at the end of the loop, landing on the
                            ' character right after the GUID.
                            i += 35
                            state = ParseState.GuidValueEnd
                        Else
                            Throw New ApplicationException(StringTable.GetString(15382))
                        End If

                    Case ParseState.GuidValueEnd
                        If text(i) <> """"c Then
                            Throw New ApplicationException(StringTable.GetString(15432))
                        End If
                        state = ParseState.AfterGuid

                    ' As in AfterValue, any character other than a comma or a closing brace is
                    ' skipped.
                    Case ParseState.AfterGuid
                        If text(i) = ","c Then
                            state = ParseState.TableStart
                        ElseIf text(i) = "}"c Then
                            state = ParseState.AfterValue
                        End If

                    ' ParseState.Failed is the state entered after the outer closing brace. Any
                    ' character after it throws, so trailing text is rejected.
                    Case ParseState.Failed
                        Throw New ApplicationException(StringTable.GetString(14930) & text(i) & StringTable.GetString(14989))
                End Select
                i += 1
            Loop

            ' Success means the text ended exactly in that closing state. Text that ends before
            ' the outer object closes throws here.
            If state <> ParseState.Failed Then
                Throw New ApplicationException(StringTable.GetString(15490))
            End If
            Return result
        End Function

        ''' <summary>
        '''   Clears the pending push state of settings whose table map cannot be read or is incomplete.
        ''' </summary>
        Public Shared Sub ReconcileTables(ByVal editor As SchemaEditor)
            Dim settingIds As New List(Of Guid)
            Dim settingRows As New List(Of Dictionary(Of String, Object))

            ' Every settings row is read, but only those with the pending flag in column 6107 are
            ' examined.
            For Each row As Dictionary(Of String, Object) In editor.SelectRows(StringTable.GetString(3400), Nothing, Nothing, New String() {StringTable.GetString(995), StringTable.GetString(6107), StringTable.GetString(6268)})
                Dim isPending As Boolean = CBool(row(StringTable.GetString(6107)))
                If Not isPending Then
                    Continue For
                End If

                Dim tableMap As IDictionary(Of String, IDictionary(Of Integer, Guid)) = Nothing
                ' A parse failure is caught and treated the same as a missing map, so one bad row
                ' does not stop the loop.
                Try
                    tableMap = ParseTableMap(CStr(row(StringTable.GetString(6268))))
                Catch ex As ApplicationException
                End Try

                Dim reset As Boolean = False
                ' Only the number of outer keys is compared with TableNames. A map with eight keys
                ' of any names, or with null values, is kept.
                If tableMap Is Nothing OrElse tableMap.Count <> TableNames.Count Then
                    reset = True
                    Logger.Warn(StringTable.GetString(15557), Nothing)
                End If
                If Not reset Then
                    Continue For
                End If

                ' Only rows being reset are queued, so rows that pass the check are left
                ' untouched.
                settingIds.Add(DirectCast(row(StringTable.GetString(995)), Guid))
                Dim settingRow As New Dictionary(Of String, Object)
                settingRows.Add(settingRow)
                ' The flag is cleared, the numeric column is zeroed, one column is set to Nothing,
                ' and three text columns (including the map itself) are set to empty strings.
                settingRow(StringTable.GetString(6107)) = False
                settingRow(StringTable.GetString(6100)) = 0
                settingRow(StringTable.GetString(6137)) = Nothing
                settingRow(StringTable.GetString(6116)) = ""
                settingRow(StringTable.GetString(5695)) = ""
                settingRow(StringTable.GetString(6268)) = ""
            Next

            ' UpdateRows is called even when no row was queued, with two empty lists.
            editor.UpdateRows(StringTable.GetString(3400), settingRows, settingIds)
        End Sub

        ''' <summary>
        ''' Parser states in the order they occur in well-formed input, with Failed as the terminal
        ''' state after the outer closing brace.
        ''' </summary>
        Private Enum ParseState As Integer
            OpenBrace = 0
            KeyStart = 1
            KeyName = 2
            KeyEnd = 3
            ValueStart = 4
            AfterValue = 5
            TableStart = 6
            GuidKeyName = 7
            GuidKeyEnd = 8
            GuidValueStart = 9
            GuidValue = 10
            GuidValueEnd = 11
            AfterGuid = 12
            Failed = 13
        End Enum

    End Class

    ''' <summary>
    ''' Ensures every database metadata row has a usable, non-empty GUID.
    ''' </summary>
    Private Class DatabaseMetadataExporter
        Private Const DatabaseMetadataTable As String = "database_metadata"
        Private Const GuidColumn As String = "guid"
        Private Const DatabaseIdColumn As String = "database_id"
        Private Const DbGuidColumn As String = "db_guid"

        ''' <summary>
        '''   Renews the database GUID where the stored one is empty or invalid.
        ''' </summary>
        Public Shared Sub ExportDatabaseMetadata(ByVal editor As SchemaEditor)
            Dim metadataIds As New List(Of Guid)
            Dim metadataRows As New List(Of Dictionary(Of String, Object))

            ' Each row is read with its id and the stored GUID text from column 6711.
            For Each row As Dictionary(Of String, Object) In editor.SelectRows(StringTable.GetString(1484), Nothing, Nothing, New String() {StringTable.GetString(995), StringTable.GetString(6711)})
                metadataIds.Add(DirectCast(row(StringTable.GetString(995)), Guid))
                Dim databaseGuidAsString As String = CStr(row(StringTable.GetString(6711)))
                Dim metadataRow As New Dictionary(Of String, Object)
                metadataRows.Add(metadataRow)

                Dim databaseGuid As Guid
                Dim renew As Boolean = False
                ' The Guid constructor throws on null, bad format or overflow. Each of these, and
                ' an all-zero result, marks the row for a new GUID.
                Try
                    databaseGuid = New Guid(databaseGuidAsString)
                    If databaseGuid.Equals(Guid.Empty) Then
                        renew = True
                    End If
                Catch ex As FormatException
                    renew = True
                Catch ex As ArgumentNullException
                    renew = True
                Catch ex As OverflowException
                    renew = True
                End Try
                ' If renew was never set, databaseGuid already holds the parsed value.
                If renew Then
                    databaseGuid = Guid.NewGuid()
                End If
                ' Every row is written, so valid GUIDs are stored back under column 1514 as
                ' parsed, and only invalid ones are replaced.
                metadataRow.Add(StringTable.GetString(1514), databaseGuid)
            Next

            editor.UpdateRows(StringTable.GetString(1484), metadataRows, metadataIds)
        End Sub
    End Class

    ''' <summary>
    ''' Fills the creation-date column of the listed tables, one table at a time.
    ''' </summary>
    Private Class TableExporter
        Private Const CreationDateColumn As String = "creation_date"
        Private Const GuidColumn As String = "guid"
        ''' <summary>
        ''' These ten table names are processed in this order by ExportAllTables.
        ''' </summary>
        Private Shared ReadOnly ExportTableNames As IEnumerable(Of String) = Array.AsReadOnly(New String() {
            StringTable.GetString(583),
            StringTable.GetString(632),
            StringTable.GetString(1624),
            StringTable.GetString(1495),
            StringTable.GetString(1461),
            StringTable.GetString(1588),
            StringTable.GetString(1571),
            StringTable.GetString(4396),
            StringTable.GetString(5782),
            StringTable.GetString(1713)
        })

        ''' <summary>
        ''' Calls ExportTable once per listed name, so each table gets its own timestamp and its own
        ''' batch update.
        ''' </summary>
        Public Shared Sub ExportAllTables(ByVal editor As SchemaEditor)
            For Each tableName As String In ExportTableNames
                ExportTable(editor, tableName)
            Next
        End Sub

        Public Shared Sub ExportTable(ByVal editor As SchemaEditor, ByVal tableName As String)
            ' The timestamp is taken once per table, so all rows updated in one call share it.
            Dim creationDate As DateTime = DateTime.UtcNow
            Dim entityIds As New List(Of Guid)
            Dim entityRows As New List(Of Dictionary(Of String, Object))

            ' Only rows matching the filter built from entry 15592 and column 1292 are fetched and
            ' given the new date.
            For Each row As Dictionary(Of String, Object) In editor.SelectRows(tableName, String.Format(StringTable.GetString(15592), StringTable.GetString(1292)), Nothing, New String() {StringTable.GetString(995), StringTable.GetString(1292)})
                entityIds.Add(DirectCast(row(StringTable.GetString(995)), Guid))
                Dim entityRow As New Dictionary(Of String, Object)
                entityRows.Add(entityRow)
                entityRow(StringTable.GetString(1292)) = creationDate
            Next

            editor.UpdateRows(tableName, entityRows, entityIds)
        End Sub
    End Class

    Private Class ContactExporter
        Private Const ContactsTable As String = "contacts"
        Private Const GuidColumn As String = "guid"
        Private Const EmailColumn As String = "email"

        Public Shared Sub ExportContacts(ByVal editor As SchemaEditor)
            Dim contactIds As New List(Of Guid)
            Dim contactRows As New List(Of Dictionary(Of String, Object))

            ' All columns are fetched (a Nothing column list), although only the id and column
            ' 19288 are used.
            For Each row As Dictionary(Of String, Object) In editor.SelectRows(StringTable.GetString(1461), Nothing, Nothing, Nothing)
                contactIds.Add(DirectCast(row(StringTable.GetString(995)), Guid))
                Dim contactRow As New Dictionary(Of String, Object)
                contactRows.Add(contactRow)
                ' A Nothing value stays Nothing, and any other value is trimmed, for example " x "
                ' becomes "x". Every row is written back, even when trimming changes nothing.
                contactRow(StringTable.GetString(19288)) = If(CStr(row(StringTable.GetString(19288))) Is Nothing, Nothing, CStr(row(StringTable.GetString(19288))).Trim())
            Next

            editor.UpdateRows(StringTable.GetString(1461), contactRows, contactIds)
        End Sub
    End Class

    Partial Private Class ArchivedTaskExporter
        Private Const TasksTable As String = "tasks"
        Private Const GuidColumn As String = "guid"
        Private Const TreeGuidColumn As String = "tree_guid"
        Private Const ParentTaskGuidColumn As String = "parent_task_guid"
        Private Const ArchivedTreeGuidColumn As String = "archived_tree_guid"
        Private Const ArchivedTreePathColumn As String = "archived_tree_path"
        Private Const ArchivedParentTaskGuidColumn As String = "archived_parent_task_guid"

        ''' <summary>
        ''' Rewrites the parent and tree links of tasks based on whether each task and its parent
        ''' are archived. Only tasks whose row dictionary ends up with at least one change are
        ''' updated.
        ''' </summary>
        Public Shared Sub ExportTasks(ByVal editor As SchemaEditor)
            Dim taskIds As New List(Of Guid)
            Dim taskRows As New List(Of Dictionary(Of String, Object))
            ' The whole task table is loaded and keyed by ReadGuid. ToDictionary throws if two
            ' rows yield the same key.
            Dim tasksById As Dictionary(Of Guid, Dictionary(Of String, Object)) = editor.SelectRows(StringTable.GetString(632), Nothing, Nothing, Nothing).ToDictionary(AddressOf ReadGuid)
            ' One cache is shared across all iterations and is passed to every ResolveEntry call.
            Dim resolved As New Dictionary(Of Guid, Dictionary(Of String, Object))

            For Each pair As KeyValuePair(Of Guid, Dictionary(Of String, Object)) In tasksById
                Dim taskGuid As Guid = pair.Key
                Dim task As Dictionary(Of String, Object) = pair.Value
                Dim taskRow As New Dictionary(Of String, Object)
                ' A task counts as archived when column 2421 is Nothing (see IsArchived).
                Dim archived As Boolean = IsArchived(task)

                ' The parent is taken from column 2224 when it is set, and otherwise from column
                ' 2403.
                Dim parentGuid As Guid? = Nothing
                If task(StringTable.GetString(2224)) IsNot Nothing Then
                    parentGuid = CType(task(StringTable.GetString(2224)), Guid?)
                Else
                    parentGuid = CType(task(StringTable.GetString(2403)), Guid?)
                End If

                If archived Then
                    ' An archived task that still has column 2403 set gets it cleared, and its
                    ' parent GUID is moved into column 2224.
                    If task(StringTable.GetString(2403)) IsNot Nothing Then
                        taskRow(StringTable.GetString(2403)) = Nothing
                        taskRow(StringTable.GetString(2224)) = parentGuid
                    End If
                    ' ResolveEntry is called with the task's own GUID. Columns 2189 and 2156
                    ' change only when it returns a row whose resolved GUID differs from the
                    ' task's current column 2189.
                    If parentGuid.HasValue Then
                        Dim parentTask As Dictionary(Of String, Object) = ResolveEntry(tasksById, resolved, taskGuid)
                        Dim treeGuid As Guid? = ResolveParentGuid(parentTask)
                        If parentTask IsNot Nothing AndAlso Not treeGuid.Equals(task(StringTable.GetString(2189))) Then
                            taskRow(StringTable.GetString(2189)) = treeGuid
                            ' Column 2156 is copied from the resolved row only when it is not null
                            ' or empty, so an existing value is not overwritten with a blank.
                            If Not String.IsNullOrEmpty(CStr(parentTask(StringTable.GetString(2156)))) Then
                                taskRow(StringTable.GetString(2156)) = parentTask(StringTable.GetString(2156))
                            End If
                        End If
                    End If
                ElseIf parentGuid.HasValue Then
                    ' A live task whose parent is in the loaded set and is archived loses its
                    ' column 2403 link. A parent GUID that is absent from the set falls through to
                    ' the resolve branch.
                    If tasksById.ContainsKey(parentGuid.Value) AndAlso IsArchived(tasksById(parentGuid.Value)) Then
                        taskRow(StringTable.GetString(2403)) = Nothing
                    Else
                        ' The same resolution as the archived branch, but the result is compared
                        ' with and written to column 2421.
                        Dim parentTask As Dictionary(Of String, Object) = ResolveEntry(tasksById, resolved, taskGuid)
                        Dim treeGuid As Guid? = ResolveParentGuid(parentTask)
                        ' Nullable.Equals against the boxed column value treats an empty treeGuid
                        ' as equal only to Nothing.
                        If parentTask IsNot Nothing AndAlso Not treeGuid.Equals(task(StringTable.GetString(2421))) Then
                            taskRow(StringTable.GetString(2421)) = treeGuid
                        End If
                    End If
                End If

                ' Tasks with no pending change are left out, so the id and row lists stay aligned
                ' and minimal.
                If taskRow IsNot Nothing AndAlso taskRow.Count > 0 Then
                    taskIds.Add(taskGuid)
                    taskRows.Add(taskRow)
                End If
            Next

            ' The update is skipped entirely when no task changed.
            If taskIds.Count > 0 Then
                editor.UpdateRows(StringTable.GetString(632), taskRows, taskIds)
            End If
        End Sub

        Private Shared Function IsArchived(ByVal task As Dictionary(Of String, Object)) As Boolean
            Return task(StringTable.GetString(2421)) Is Nothing
        End Function

        ''' <summary>
        ''' Prefers column 2189 when it is set, and otherwise returns column 2421, which is Nothing
        ''' for archived rows. A Nothing row gives an empty result.
        ''' </summary>
        Private Shared Function ResolveParentGuid(ByVal task As Dictionary(Of String, Object)) As Guid?
            If task Is Nothing Then
                Return Nothing
            End If
            If task(StringTable.GetString(2189)) IsNot Nothing Then
                Return DirectCast(task(StringTable.GetString(2189)), Guid)
            End If
            Return CType(task(StringTable.GetString(2421)), Guid?)
        End Function
    End Class

End Class
