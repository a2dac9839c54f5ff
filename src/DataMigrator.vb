' Groups the shared entry points of a migration sequence, each taking a DatabaseSchema, a
' SchemaEditor or a DatabaseSchemaContext. Many of them hand their argument straight to one
' helper, while the rest rewrite rows themselves. Several row-rewriting routines follow one
' pattern: read a table's rows as string-keyed dictionaries, build a list of update dictionaries
' and a parallel list of row Guids, then pass both to the editor in one call, so position i of the
' updates belongs to position i of the ids. Others configure a FilteredStep with a table name,
' optional filter text, ordering and delegates taken from a small state object, then apply it to
' the editor. Steps that create a NoteDocument2 or OpenXmlTextExtractor dispose it in a Finally
' block once Apply returns or throws.
Partial Friend NotInheritable Class DataMigrator

    Public Shared Sub ForwardRecord(ByVal context As DatabaseSchemaContext)
        MigrationSteps.RunMigration(context)
    End Sub

    ''' <summary>
    ''' The private constructor means no instance is made through this part of the class, and every
    ''' member is Shared.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Each of these Apply and NoOp members forwards its single argument to one helper, so the
    ''' signature alone decides whether a step works on a DatabaseSchema or a SchemaEditor.
    ''' </summary>
    Public Shared Sub ApplyPrimary(ByVal schema As DatabaseSchema)
        AttachmentFormatter.RunAll(schema)
    End Sub

    Public Shared Sub ApplySecondary(ByVal schema As DatabaseSchema)
        ColorLabelMigration.SetColorLabels(schema)
    End Sub

    Public Shared Sub SaveNextVersion(ByVal schema As DatabaseSchema)
        ' lists holds the table's rows as string-keyed dictionaries, and newList is the one row
        ' added at the end.
        Dim lists As List(Of Dictionary(Of String, Object))
        Dim newList As Dictionary(Of String, Object)

        ' -------------------------------------------------------------------------

        lists = schema.bi(StringTable.a(1342), Nothing)

        ' -------------------------------------------------------------------------

        ' List: Get max order
        Dim maxListOrder As Integer = 0

        ' One pass finds the largest value in the order column. Starting from 0 means an empty
        ' table gives the new row order 1, and orders 2 and 5 give 6, so the new row sorts after
        ' every existing one.
        For Each head In lists
            maxListOrder = Math.Max(maxListOrder, CInt(head(StringTable.a(1345))))
        Next

        ' -------------------------------------------------------------------------

        ' List: Default
        newList = New Dictionary(Of String, Object)()
        ' The new row carries three values: the fixed name-column value, the number 40 and the
        ' next order computed above.
        newList.Add(StringTable.a(730), StringTable.a(6))
        newList.Add(StringTable.a(1359), 40)
        newList.Add(StringTable.a(1345), maxListOrder + 1)

        ' The row goes in a one-element array, the form bk is given here.
        schema.bk(StringTable.a(1342), New Dictionary(Of String, Object)() {newList})

    End Sub

    Public Shared Sub ValidateVersion(ByVal schema As DatabaseSchema)
        Dim lists As List(Of Dictionary(Of String, Object))
        Dim newList As Dictionary(Of String, Object)
        Dim indentWidth As Integer


        ' -------------------------------------------------------------------------

        lists = schema.bi(StringTable.a(1342), Nothing)

        ' -------------------------------------------------------------------------

        ' List: Find max order
        ' and the default row
        Dim maxOrder As Integer = 0

        ' A single pass tracks the highest order value and looks for the row whose name column
        ' equals the same fixed value SaveNextVersion writes. For that row, the value of a second
        ' column is read into indentWidth.
        For Each listRow In lists
            Dim order As Integer = CInt(listRow(StringTable.a(1388)))
            maxOrder = Math.Max(maxOrder, order)

            If (CStr(listRow(StringTable.a(730))) = StringTable.a(6)) Then
                indentWidth = CInt(listRow(StringTable.a(7693)))
                ' A matching row that already has a nonzero order ends the method without writing.
                ' Only a matching row at order 0 lets the loop go on.
                If (order <> 0) Then
                    Return
                End If
            End If
        Next

        ' indentWidth stays 0 when the list is empty, when no row matches, or when the matched row
        ' holds 0. Each of these cases leaves the table untouched.
        If (indentWidth = 0) Then
            Return
        End If

        ' -------------------------------------------------------------------------

        ' List: Default
        newList = New Dictionary(Of String, Object)()
        ' The update carries only the new order, one past the maximum. With orders 0, 3 and 7, the
        ' value written is 8.
        newList.Add(StringTable.a(1388), maxOrder + 1)

        ' indentWidth goes in a one-element Integer array beside the one-element row array, so the
        ' two line up by position.
        schema.aw(StringTable.a(1342), New Dictionary(Of String, Object)() {newList}, New Integer() {indentWidth})

    End Sub

    Public Shared Sub ApplyRecordSet(ByVal schema As DatabaseSchema)
        TaskScheduleSync.SyncTaskSchedules(schema)
    End Sub

    Public Shared Sub ApplyTagUpdate(ByVal schema As DatabaseSchema)
        ReminderDuplicateFinder.RemoveDuplicateTaskIds(schema)
    End Sub

    Public Shared Sub ApplyAudit(ByVal schema As DatabaseSchema)
        SyncTimestamps.MarkAllSynced(schema)
    End Sub

    Public Shared Sub ApplyRollup(ByVal schema As DatabaseSchema)
        DocumentFieldConverter.ConvertDocumentFields(schema)
    End Sub

    Public Shared Sub ApplyExpiry(ByVal schema As DatabaseSchema)
        ArchivedPathConverter.ConvertArchivedPaths(schema)
    End Sub

    Public Shared Sub NoOpCb(ByVal schema As DatabaseSchema)
    End Sub

    Public Shared Sub NoOpCa(ByVal editor As SchemaEditor)
    End Sub

    Public Shared Sub ApplyIndexSync(ByVal schema As DatabaseSchema)
        TreeIdResetter.ResetTreeIds(schema)
    End Sub

    Public Shared Sub ApplyBackfill(ByVal schema As DatabaseSchema)
        AttachmentSchema.UpgradeTasksAndAttachments(schema)
    End Sub

    Public Shared Sub ApplyCompaction(ByVal editor As SchemaEditor)
        TaskColumnExporter.ExportTasks(editor)
    End Sub

    Public Shared Sub ApplyMerge(ByVal editor As SchemaEditor)
        DaysLeftColumnWriter.AddDaysLeftColumn(editor)
    End Sub

    Public Shared Sub ApplyPrune(ByVal editor As SchemaEditor)
        HideUntilColumnWriter.AddHideUntilColumn(editor)
    End Sub

    Public Shared Sub ApplyReindex(ByVal editor As SchemaEditor)
        FilterKeys.ExportTasks(editor)
    End Sub

    Public Shared Sub ApplyRetention(ByVal editor As SchemaEditor)
        FilterRowExporter.ExportFilters(editor)
    End Sub

    Public Shared Sub ApplySnapshot(ByVal editor As SchemaEditor)
        PriorityRowExporter.ExportPriorities(editor)
    End Sub

    Public Shared Sub ApplyCheckpoint(ByVal editor As SchemaEditor)
        TaskTableNames.ExportTaskTree(editor)
    End Sub

    Public Shared Sub ApplyBatch(ByVal editor As SchemaEditor)
        SyncTableRegistry.ReconcileTables(editor)
    End Sub

    Public Shared Sub ApplyReplicate(ByVal editor As SchemaEditor)
        DatabaseMetadataExporter.ExportDatabaseMetadata(editor)
    End Sub

    Public Shared Sub ApplyTimestamped(ByVal editor As SchemaEditor)
        TableExporter.ExportTable(editor, StringTable.a(4396))
    End Sub

    Public Shared Sub ApplyDispatch(ByVal editor As SchemaEditor)
        TableExporter.ExportAllTables(editor)
    End Sub

    Public Shared Sub ApplyPurge(ByVal editor As SchemaEditor)
        ContactExporter.ExportContacts(editor)
    End Sub

    Public Shared Sub ApplyArchive(ByVal editor As SchemaEditor)
        ArchivedTaskExporter.ExportTasks(editor)
    End Sub

    Public Shared Sub ApplyRestore(ByVal editor As SchemaEditor)
        PriorityFilterBuilder.BuildForeignKeyFilters(editor)
    End Sub

    Public Shared Sub ApplyFlush(ByVal editor As SchemaEditor)
        TaskFilterLogicWriter.AddTaskFilterRows(editor)
    End Sub

    Public Shared Sub ApplySeal(ByVal editor As SchemaEditor)
        FilterSetFactory.BuildFilters(editor)
    End Sub

    Public Shared Sub ApplyVerify(ByVal editor As SchemaEditor)
        SyncMetadataBuilder.AddSyncMetadata(editor)
    End Sub

    Public Shared Sub ApplyLock(ByVal editor As SchemaEditor)
        TaskTreeFlattener.FlattenTaskTree(editor)
    End Sub

    Public Shared Sub ApplyUnlock(ByVal editor As SchemaEditor)
        ColumnValueConverter.ConvertColumnsToText(editor)
    End Sub

    Public Shared Sub ApplyMigrate(ByVal editor As SchemaEditor)
        TimeSpentConverter.ConvertTimeTicksToSeconds(editor)
    End Sub

    Public Shared Sub ApplyResync(ByVal editor As SchemaEditor)
        CreationDateFilter.SetCreationDateFilter(editor)
    End Sub

    Public Shared Sub ApplyExport(ByVal editor As SchemaEditor)
        EmailNotificationConverter.SetEmailNotificationFlags(editor)
    End Sub

    Public Shared Sub ApplyImport(ByVal editor As SchemaEditor)
        AttachmentDateConverter.ConvertCreationDatesToLocal(editor)
    End Sub

    Public Shared Sub SyncRecordIds(ByVal editor As SchemaEditor)
        Dim tableName As String = StringTable.a(632)
        Dim guidColumn As String = StringTable.a(995)
        Dim flagColumn As String = StringTable.a(1759)
        Dim ids As New List(Of Guid)()
        Dim rows As New List(Of Dictionary(Of String, Object))()

        For Each row In editor.[as](tableName, StringTable.a(13620), Nothing, Nothing)
            ' The id column is cast with CType, which throws InvalidCastException for anything but
            ' a boxed Guid. Each id is paired with a one-entry update setting the flag column to
            ' False, which keeps ids and rows in the same order.
            ids.Add(CType(row(guidColumn), Guid))
            Dim update As New Dictionary(Of String, Object)()
            update(flagColumn) = False
            rows.Add(update)
        Next

        ' All updates go in one call. When no rows come back, both lists are empty.
        editor.ay(tableName, rows, ids)
    End Sub

    Public Shared Sub SyncRecordIdsWithFlags(ByVal editor As SchemaEditor)
        Dim tableName As String = StringTable.a(632)
        Dim guidColumn As String = StringTable.a(995)
        Dim columns As String() = New String() {StringTable.a(2981), StringTable.a(3023), StringTable.a(3057), StringTable.a(2578)}
        Dim ids As New List(Of Guid)()
        Dim rows As New List(Of Dictionary(Of String, Object))()

        For Each row In editor.[as](tableName, Nothing, Nothing, Nothing)
            ids.Add(CType(row(guidColumn), Guid))
            Dim update As New Dictionary(Of String, Object)()
            ' Each of the four columns is converted to Integer. Only the value -1 becomes Nothing;
            ' any other value is left out of the update. For example, 5, -1, -1, 0 gives an update
            ' holding just the second and third columns.
            For Each column As String In columns
                Dim value As Integer = CInt(row(column))
                If value = -1 Then
                    update(column) = Nothing
                End If
            Next
            ' A row with no -1 still adds an empty dictionary, so rows and ids stay aligned by
            ' position.
            rows.Add(update)
        Next

        editor.ay(tableName, rows, ids)
    End Sub

    Public Shared Sub SyncSimpleIds(ByVal editor As SchemaEditor)
        Dim tableName As String = StringTable.a(4192)
        Dim guidColumn As String = StringTable.a(995)
        Dim ids As New List(Of Guid)()
        Dim rows As New List(Of Dictionary(Of String, Object))()

        For Each row In editor.[as](tableName, Nothing, Nothing, Nothing)
            ids.Add(CType(row(guidColumn), Guid))
            ' Every row gets the same two values: 0 in one column and Nothing in another.
            Dim update As New Dictionary(Of String, Object)()
            update(StringTable.a(4289)) = 0
            update(StringTable.a(4339)) = Nothing
            rows.Add(update)
        Next

        editor.ay(tableName, rows, ids)
    End Sub

    Public Shared Sub SyncPair(ByVal editor As SchemaEditor)
        ' Runs two document-to-text passes, one per table, then a further pass over the second
        ' table that reads a different source column through SyncWithTemplateB.
        SyncWithTemplate(editor, StringTable.a(632), StringTable.a(2089), StringTable.a(2084))
        SyncWithTemplate(editor, StringTable.a(583), StringTable.a(2335), StringTable.a(2325))
        SyncWithTemplateB(editor, StringTable.a(583), StringTable.a(2391), StringTable.a(2372))
    End Sub

    Private Shared Sub SyncWithTemplate(ByVal editor As SchemaEditor, ByVal tableName As String, ByVal sourceColumn As String, ByVal targetColumn As String)
        ' DocumentTextMapper carries the source and target column names. The nested mapper reaches
        ' them through Owner and reuses one NoteDocument2 for every row the FilteredStep passes to
        ' MapRow.
        Dim state As New DocumentTextMapper()
        state.OpenXmlColumn = sourceColumn
        state.TextColumn = targetColumn
        Dim mapper As New DocumentTextMapper.DocumentTextRowMapper()
        mapper.Owner = state
        mapper.Document = New NoteDocument2()
        ' The document is created before Try and disposed in Finally, so it is released whether
        ' Apply completes or throws.
        Try
            Dim filterStep As New FilteredStep(tableName, Nothing)
            filterStep.RowFactory = AddressOf mapper.MapRow
            filterStep.Apply(editor)
        Finally
            If mapper.Document IsNot Nothing Then
                DirectCast(mapper.Document, IDisposable).Dispose()
            End If
        End Try
    End Sub

    Private Shared Sub SyncWithTemplateB(ByVal editor As SchemaEditor, ByVal tableName As String, ByVal sourceColumn As String, ByVal targetColumn As String)
        ' Same shape as SyncWithTemplate, except the source is a bytes column and the shared
        ' helper is an OpenXmlTextExtractor.
        Dim state As New TemplateStateB()
        state.BytesColumn = sourceColumn
        state.TextColumn = targetColumn
        Dim mapper As New TemplateStateB.TemplateClosureB()
        mapper.Owner = state
        mapper.Extractor = New OpenXmlTextExtractor()
        Try
            Dim filterStep As New FilteredStep(tableName, Nothing)
            filterStep.RowFactory = AddressOf mapper.MapRow
            filterStep.Apply(editor)
        Finally
            If mapper.Extractor IsNot Nothing Then
                DirectCast(mapper.Extractor, IDisposable).Dispose()
            End If
        End Try
    End Sub

    Public Shared Sub SyncAllIds(ByVal editor As SchemaEditor)
        ' MapState receives only the date column name. The step has no filter text, ordering or
        ' change callback.
        Dim state As New MapState()
        state.DateColumn = StringTable.a(1089)
        Dim filterStep As New FilteredStep(StringTable.a(1156), Nothing)
        filterStep.RowFactory = AddressOf state.MapRow
        filterStep.Apply(editor)
    End Sub

    Public Shared Sub LoadRecords(ByVal editor As SchemaEditor)
        Dim state As New FlowState()
        state.Table = editor
        Dim filterStep As New FilteredStep(StringTable.a(1851), Nothing)
        ' The filter text comes from a format string with the value 1 substituted.
        filterStep.FilterColumn = String.Format(StringTable.a(13605), 1)
        filterStep.OrderBy = AddressOf OrderRowsBySequenceNumber
        ' First() throws InvalidOperationException when the settings table is empty, so at least
        ' one row must exist. Only two values from that first row are kept.
        Dim settings As Dictionary(Of String, Object) = state.Table.[as](StringTable.a(3400), Nothing, Nothing, Nothing).First()
        state.AlternateValue = settings(StringTable.a(3547))
        state.PrimaryValue = settings(StringTable.a(3471))
        state.TableName = StringTable.a(4192)
        state.SequenceColumn = StringTable.a(4327)
        ' The counter is seeded from the first row of the same table and column that ApplyPending
        ' and RebuildAll read.
        state.CurrentRow = state.Table.[as](state.TableName, Nothing, Nothing, Nothing).First()
        state.Sequence = CLng(state.CurrentRow(state.SequenceColumn))
        ' MapRow and WriteNextSequence share one FlowState, so whatever MapRow leaves in Sequence
        ' is what WriteNextSequence sees. The step is applied to state.Table, which is the editor
        ' passed in.
        filterStep.RowFactory = AddressOf state.MapRow
        filterStep.OnChanged = AddressOf state.WriteNextSequence
        filterStep.Apply(state.Table)
    End Sub

    Public Shared Sub SyncDual(ByVal editor As SchemaEditor)
        ' The same step runs on two tables, each with its own bytes and view-mode columns. The two
        ' flag variable names are identical for both.
        SyncDualStep(editor, StringTable.a(632), StringTable.a(2089), StringTable.a(2117))
        SyncDualStep(editor, StringTable.a(583), StringTable.a(2335), StringTable.a(2356))
    End Sub

    Private Shared Sub SyncDualStep(ByVal editor As SchemaEditor, ByVal tableName As String, ByVal bytesColumn As String, ByVal viewModeColumn As String)
        Dim state As New DualState()
        state.BytesColumn = bytesColumn
        state.ViewModeColumn = viewModeColumn
        state.PagesFlagVariable = StringTable.a(13759)
        state.RulersFlagVariable = StringTable.a(13739)
        Dim filterStep As New FilteredStep(tableName, Nothing)
        ' The filter text is built by inserting the bytes column name into a format string.
        filterStep.FilterColumn = String.Format(StringTable.a(13789), state.BytesColumn)
        Dim mapper As New DualState.DualClosure()
        mapper.Owner = state
        ' One NoteDocument2 serves every row, and the Finally below disposes it even if Apply
        ' throws.
        mapper.Document = New NoteDocument2()
        Try
            filterStep.RowFactory = AddressOf mapper.MapRow
            filterStep.Apply(editor)
        Finally
            If mapper.Document IsNot Nothing Then
                DirectCast(mapper.Document, IDisposable).Dispose()
            End If
        End Try
    End Sub

    Public Shared Sub ApplyPending(ByVal editor As SchemaEditor)
        Dim state As New CountState()
        state.Table = editor
        state.TableName = StringTable.a(4192)
        state.CounterColumn = StringTable.a(4327)
        state.CurrentRow = state.Table.[as](state.TableName, Nothing, Nothing, Nothing).First()
        state.Counter = CLng(state.CurrentRow(state.CounterColumn))
        ' A counter of 0 ends the method before any FilteredStep is built, so no rows are touched.
        If state.Counter = 0L Then
            Return
        End If
        Dim filterStep As New FilteredStep(StringTable.a(1156), Nothing)
        ' String.Format with no arguments only processes the format string itself, so escaped
        ' braces collapse and any placeholder would throw FormatException.
        filterStep.FilterColumn = String.Format(StringTable.a(13773))
        filterStep.OrderBy = AddressOf OrderRowsBySequenceValue
        filterStep.RowFactory = AddressOf state.MapRow
        ' MapRow and WriteNextCounter share the CountState, so the Counter seeded from the counter
        ' row is visible to both delegates.
        filterStep.OnChanged = AddressOf state.WriteNextCounter
        filterStep.Apply(state.Table)
    End Sub

    Public Shared Sub ApplyTimestampNow(ByVal editor As SchemaEditor)
        Dim state As New FixedDateRowMapper()
        ' DateTime.Now is read once, so every row mapped in this pass gets the same local time
        ' instead of one that drifts during the pass.
        state.FixedDate = DateTime.Now
        Dim filterStep As New FilteredStep(StringTable.a(4396), Nothing)
        filterStep.FilterColumn = StringTable.a(13406)
        filterStep.RowFactory = AddressOf state.MapRow
        filterStep.Apply(editor)
    End Sub

    Public Shared Sub SyncDeletedFlags(ByVal editor As SchemaEditor)
        Dim rows As List(Of Dictionary(Of String, Object)) = editor.[as](StringTable.a(4396), Nothing, Nothing, Nothing)
        ' The HashSets drop duplicate ids, so each id is written at most once per flag even when
        ' several source rows share it. A row with both flags lands in both sets.
        Dim firstFlagIds As New HashSet(Of Guid)()
        Dim secondFlagIds As New HashSet(Of Guid)()

        For Each row In rows
            Dim id As Guid = CType(row(StringTable.a(4442)), Guid)
            Dim firstFlag As Boolean = CBool(row(StringTable.a(4178)))
            Dim secondFlag As Boolean = CBool(row(StringTable.a(4161)))
            If firstFlag Then
                firstFlagIds.Add(id)
            End If
            If secondFlag Then
                secondFlagIds.Add(id)
            End If
        Next

        If firstFlagIds.Count > 0 Then
            ' One dictionary instance is added for every id, so all targeted rows receive
            ' identical values.
            Dim update As New Dictionary(Of String, Object)()
            update(StringTable.a(2270)) = True
            Dim ids As New List(Of Guid)()
            Dim updates As New List(Of Dictionary(Of String, Object))()
            For Each id As Guid In firstFlagIds
                ids.Add(id)
                updates.Add(update)
            Next
            ' Both groups update the same table but set different columns, in two separate calls.
            ' An empty set skips its call entirely.
            editor.ay(StringTable.a(632), updates, ids)
        End If

        If secondFlagIds.Count > 0 Then
            Dim update As New Dictionary(Of String, Object)()
            update(StringTable.a(2298)) = True
            Dim ids As New List(Of Guid)()
            Dim updates As New List(Of Dictionary(Of String, Object))()
            For Each id As Guid In secondFlagIds
                ids.Add(id)
                updates.Add(update)
            Next
            editor.ay(StringTable.a(632), updates, ids)
        End If
    End Sub

    Public Shared Sub RebuildAll(ByVal editor As SchemaEditor)
        Dim lastSequence As Long
        Dim nodeRows As New List(Of Dictionary(Of String, Object))()
        Dim updateRows As New List(Of Dictionary(Of String, Object))()
        Dim ids As New List(Of Guid)()
        Dim changeRows As New List(Of Dictionary(Of String, Object))()
        Dim entryRows As New List(Of Dictionary(Of String, Object))()

        ' First() requires the counter table to hold a row, and lastSequence starts from its
        ' stored value.
        Dim counterRow As Dictionary(Of String, Object) = editor.[as](StringTable.a(4192), Nothing, Nothing, Nothing).First()
        lastSequence = CLng(counterRow(StringTable.a(4327)))

        ' Each returned row produces four dictionaries: a node with a fresh Guid, an update on the
        ' source row, a change row and an entry row.
        For Each row In editor.[as](StringTable.a(1713), StringTable.a(13399), Nothing, Nothing)
            Dim rowId As Guid = CType(row(StringTable.a(995)), Guid)
            ids.Add(rowId)

            Dim node As New Dictionary(Of String, Object)()
            nodeRows.Add(node)
            Dim update As New Dictionary(Of String, Object)()
            updateRows.Add(update)

            ' The same newId is written as the node's id, into the source row's update and into
            ' the change row, which ties the three together.
            Dim newId As Guid = GuidFactory.g()
            node.Add(StringTable.a(995), newId)
            node.Add(StringTable.a(1666), 1)
            node.Add(StringTable.a(1206), StringTable.a(632))
            update.Add(StringTable.a(1861), newId)

            Dim change As New Dictionary(Of String, Object)()
            changeRows.Add(change)
            change.Add(StringTable.a(995), GuidFactory.g())
            change.Add(StringTable.a(1206), StringTable.a(1904))
            change.Add(StringTable.a(1241), newId)
            ' DateTime.UtcNow is read separately for the change and the entry, so their times can
            ' differ slightly.
            change.Add(StringTable.a(1089), DateTime.UtcNow)
            ' Each source row uses two sequence numbers, change first and then entry. Starting at
            ' 10 with two rows gives 11, 12, 13 and 14, and 14 is stored back.
            lastSequence += 1L
            change.Add(StringTable.a(1223), lastSequence)
            change.Add(StringTable.a(1824), 0)

            Dim entry As New Dictionary(Of String, Object)()
            entryRows.Add(entry)
            entry.Add(StringTable.a(995), GuidFactory.g())
            entry.Add(StringTable.a(1206), StringTable.a(1713))
            entry.Add(StringTable.a(1197), StringTable.a(1861))
            ' The entry row refers to the original source row's id, not to newId.
            entry.Add(StringTable.a(1241), rowId)
            entry.Add(StringTable.a(1089), DateTime.UtcNow)
            lastSequence += 1L
            entry.Add(StringTable.a(1223), lastSequence)
        Next

        editor.av(StringTable.a(1904), nodeRows)
        ' updateRows and ids were filled in the same loop iteration, so position i of one matches
        ' position i of the other.
        editor.ay(StringTable.a(1713), updateRows, ids)
        editor.av(StringTable.a(1851), changeRows)
        editor.av(StringTable.a(1156), entryRows)

        Dim counterUpdate As New Dictionary(Of String, Object)()
        counterUpdate.Add(StringTable.a(4327), lastSequence)
        ' The counter is written back even when no rows were found, in which case it keeps its
        ' original value. The target row is picked by its own Guid.
        editor.ay(StringTable.a(4192), counterUpdate, CType(counterRow(StringTable.a(995)), Guid))
    End Sub

End Class
