''' <summary>Not really sure what to call this, but we're putting upgrade logic in here as opposed to the generated ones</summary>
Partial Friend NotInheritable Class DataMigrator

#Region "Upgrade To 100"

    Partial Private Class FilterSetFactory

        ''' <summary>
        ''' Walks every logic_columns row matched by the filter string. For each non-null logic_guid
        ''' it scans four tables whose rows share that parent_guid. Each recognised row is mapped to
        ''' a FilterItemKind and passed to CreateFilterSet, and the results are buffered in local
        ''' lists, so every write to the editor happens only after the scan ends.
        ''' </summary>
        Public Shared Sub BuildFilters(ByVal editor As SchemaEditor)
            ' Reassigned for each custom row, so no value carries over from the previous row.
            Dim kind As FilterItemKind?
            ' Each rows list is paired with the guid list after it. Both grow together, so entry n
            ' of the rows list belongs to the guid at entry n, and the two are passed together to
            ' editor.ay at the end.
            Dim customRows As New List(Of Dictionary(Of String, Object))
            Dim customGuids As New List(Of Guid)
            Dim groupRows As New List(Of Dictionary(Of String, Object))         'ugh, using meh generation code, this is going to be a cluster, but just do it fast for now, no elegance, just needing to do this and move on...
            Dim groupGuids As New List(Of Guid)
            Dim priorityRows As New List(Of Dictionary(Of String, Object))
            Dim priorityGuids As New List(Of Guid)
            Dim fileRows As New List(Of Dictionary(Of String, Object))
            Dim fileGuids As New List(Of Guid)
            ' These start as empty arrays, so the later CollectionHelper.i calls and ToList have a
            ' sequence to work on even when no row is recognised.
            Dim newCustomRows As IEnumerable(Of Dictionary(Of String, Object)) = New Dictionary(Of String, Object)() {}
            Dim newGroupRows As IEnumerable(Of Dictionary(Of String, Object)) = New Dictionary(Of String, Object)() {}

            ' The same filter text is built for every call, with the literal string put in place
            ' of the placeholder.
            For Each column In editor.[as]("logic_columns", String.Format("parent_guid = '{0}'", "home_data_tabs.guid"), Nothing, Nothing)
                ' A null logic_guid skips the column entirely, so none of its child tables are
                ' scanned.
                Dim logicGuid = DirectCast(column("logic_guid"), Guid?)
                If logicGuid Is Nothing Then
                    Continue For
                End If
                ' The same filter is used for all four child tables below. It matches rows whose
                ' parent_guid equals this column's logic_guid.
                Dim filter = String.Format("parent_guid = '{0}'", logicGuid.Value)

#Region "Custom"
                For Each row In editor.[as]("custom", filter, Nothing, Nothing)
                    Dim flags As Object = row("logic_operator")
                    If flags IsNot Nothing Then
                        ' A null logic_operator leaves kind as Nothing rather than a default enum
                        ' value, and the test below then rejects it.
                        kind = CType(flags, FilterItemKind)
                    Else
                        kind = Nothing
                    End If
                    Dim rowGuid = DirectCast(row("guid"), Guid)
                    ' Only the values 0 through 4 are converted. When kind is Nothing, each
                    ' comparison yields Nothing and the If treats it as False. So a row with a
                    ' null operator, like one with a value of 5 or more, adds nothing and stays
                    ' out of customGuids.
                    If kind = FilterItemKind.Item1 OrElse kind = FilterItemKind.Item2 OrElse kind = FilterItemKind.Item3 OrElse kind = FilterItemKind.Item4 OrElse kind = FilterItemKind.Item5 Then
                        Dim noExistingRows = False
                        ' Item1 skips the lookup, so its noExistingRows stays False. For example,
                        ' kind Item3 with zero custom rows whose parent_guid is this row's guid
                        ' gives True.
                        If kind <> FilterItemKind.Item1 Then
                            noExistingRows = editor.ap("custom", String.Format("parent_guid = '{0}'", rowGuid)).Count <= 0
                        End If

                        ' Item1 of the result becomes the logic_guid of the row written back.
                        ' Item2 and Item3 are sequences of new rows for the custom and
                        ' re_colors_grp tables.
                        Dim filterSet = CreateFilterSet(kind.Value, logicGuid.Value, noExistingRows)
                        ' The result is assigned back, so the running sequences hold whatever
                        ' CollectionHelper.i returns for every recognised row across all logic
                        ' columns.
                        newCustomRows = CollectionHelper.i(newCustomRows, filterSet.Item2)
                        newGroupRows = CollectionHelper.i(newGroupRows, filterSet.Item3)

                        'only want to do this once
                        customGuids.Add(rowGuid)

                        'create single logic row       'ugh, again, copied from generated code
                        Dim logicRow As New Dictionary(Of String, Object)
                        ' The dictionary is added to the list before its keys are filled. The list
                        ' holds the same instance, so the keys added next are the ones passed to
                        ' editor.ay.
                        customRows.Add(logicRow)
                        logicRow.Add("logic_guid", filterSet.Item1)
                        ' Only custom rows get logic_operator set to Nothing. The other three
                        ' tables receive just logic_guid.
                        logicRow.Add("logic_operator", Nothing)
                    End If
                Next
#End Region

                For Each row In editor.[as]("re_colors_grp", filter, Nothing, Nothing)
                    Dim rowGuid = DirectCast(row("guid"), Guid)                     'ugh, copied from generated code
                    Dim groupKind As FilterItemKind? = Nothing
                    ' Any type other than the four cases leaves groupKind Nothing, so the row is
                    ' skipped and not written back.
                    Select Case CStr(row("type"))
                        Case "item"
                            ' "item" is split by data1. A row with no data1 maps to ConditionKind
                            ' (12), and one with any data1 value maps to AggregateKind (11).
                            If row("data1") Is Nothing Then
                                groupKind = FilterItemKind.ConditionKind
                            Else
                                groupKind = FilterItemKind.AggregateKind
                            End If
                        Case "node_hide_finished"
                            groupKind = FilterItemKind.ColumnsKind
                        Case "notdue"
                            groupKind = FilterItemKind.ValueKind
                        Case "due_soon"
                            groupKind = FilterItemKind.ColumnKind
                    End Select
                    If groupKind IsNot Nothing Then
                        'default is just to not do it
                        Dim filterSet = CreateFilterSet(groupKind.Value, logicGuid.Value, False)
                        newCustomRows = CollectionHelper.i(newCustomRows, filterSet.Item2)
                        newGroupRows = CollectionHelper.i(newGroupRows, filterSet.Item3)

                        'only want to do this once
                        groupGuids.Add(rowGuid)

                        'create single logic row       'ugh, again, copied from generated code
                        Dim logicRow As New Dictionary(Of String, Object)
                        groupRows.Add(logicRow)
                        logicRow.Add("logic_guid", filterSet.Item1)
                    End If
                Next

                For Each row In editor.[as]("re_colors_prty", filter, Nothing, Nothing)
                    Dim rowGuid = DirectCast(row("guid"), Guid)                     'ugh, copied from generated code
                    Dim priorityKind As FilterItemKind? = Nothing
                    ' Priority rows are chosen by data1, not type. For instance, "priority_yellow"
                    ' becomes LogicGuidKind (6), and unknown strings are skipped.
                    Select Case CStr(row("data1"))
                        Case "priority_red"
                            priorityKind = FilterItemKind.GuidKind
                        Case "priority_yellow"
                            priorityKind = FilterItemKind.LogicGuidKind
                        Case "priority_orange"
                            priorityKind = FilterItemKind.TagKind
                        Case "priority_green"
                            priorityKind = FilterItemKind.LogicOperatorKind
                    End Select
                    If priorityKind IsNot Nothing Then
                        'default is just to not do it
                        Dim filterSet = CreateFilterSet(priorityKind.Value, logicGuid.Value, False)
                        newCustomRows = CollectionHelper.i(newCustomRows, filterSet.Item2)
                        newGroupRows = CollectionHelper.i(newGroupRows, filterSet.Item3)

                        'only want to do this once
                        priorityGuids.Add(rowGuid)

                        Dim logicRow As New Dictionary(Of String, Object)
                        priorityRows.Add(logicRow)
                        logicRow.Add("logic_guid", filterSet.Item1)        'ugh, again, copied from generated code
                    End If
                Next

                For Each row In editor.[as]("re_colors_file", filter, Nothing, Nothing)
                    Dim rowGuid = DirectCast(row("guid"), Guid)                     'ugh, copied from generated code
                    Dim fileKind As FilterItemKind? = Nothing
                    ' Only "exist" (ConditionValueKind, 9) and "nameequal" (Column1Kind, 15) are
                    ' recognised. Any other data1 value leaves the row untouched.
                    Select Case CStr(row("data1"))
                        Case "exist"
                            fileKind = FilterItemKind.ConditionValueKind
                        Case "nameequal"
                            fileKind = FilterItemKind.Column1Kind
                    End Select
                    If fileKind IsNot Nothing Then
                        'default is just to not do it
                        Dim filterSet = CreateFilterSet(fileKind.Value, logicGuid.Value, False)
                        newCustomRows = CollectionHelper.i(newCustomRows, filterSet.Item2)
                        newGroupRows = CollectionHelper.i(newGroupRows, filterSet.Item3)

                        'only want to do this once
                        fileGuids.Add(rowGuid)

                        'create single logic row       'ugh, again, copied from generated code
                        Dim logicRow As New Dictionary(Of String, Object)
                        fileRows.Add(logicRow)
                        logicRow.Add("logic_guid", filterSet.Item1)
                    End If
                Next
            Next

            'add columns to the appropriate collections by using the extended collection operand
            editor.av("custom", newCustomRows.ToList)
            ' Both accumulated sequences are materialised with ToList here, after all scanning has
            ' finished.
            editor.av("re_colors_grp", newGroupRows.ToList)

            'add rows to the appropriate tables, again, extended operand for guid
            editor.ay("custom", customRows, customGuids)
            ' Each table gets its own rows and guid lists, which line up by position as built
            ' above.
            editor.ay("re_colors_grp", groupRows, groupGuids)

            editor.ay("re_colors_prty", priorityRows, priorityGuids)
            editor.ay("re_colors_file", fileRows, fileGuids)
        End Sub

        ''' <summary>
        ''' An aliased member shares the numeric value of the member it names, so ColumnValue equals
        ''' Mode2, which is 1.
        ''' </summary>
        Private Enum FilterMode
            Mode1 = 0
            Mode2 = 1
            Mode3 = 2
            Mode4 = 3
            Mode5 = 4
            ColumnValue = Mode2
        End Enum

        Private Enum FilterOperator
            Step1 = 0
            Step2 = 1
            Step3 = 2
            Equal = Step2
        End Enum

        Private Enum FilterDataKind
            Group1 = 0
            Group2 = 1
            Group3 = 2
            Group4 = 3
            Group5 = 4
            Primary = Group1
            Secondary = Group2
        End Enum

        Private Enum FieldKind
            Name = 0
            Field1 = 1
            Field2 = 2
            Field3 = 3
            Field4 = 4
            Field5 = 5
            Field6 = 6
            Field7 = 7
            Field8 = 8
            Field9 = 9
            Field10 = 10
            Field11 = 11
            Field12 = 12
            Field13 = 13
            Field14 = 14
            Field15 = 15
            Field16 = 16
            Field17 = 17
            Field18 = 18
            Field19 = 19
            Field20 = 20
            Field21 = 21
            Field22 = 22
            Field23 = 23
            ''' <summary>
            ''' The named members from LogicGuid to Tag map onto Field1 through Field13, so
            ''' LogicGuid is 1 and Tag is 13.
            ''' </summary>
            LogicGuid = Field1
            Column = Field2
            Condition2 = Field3
            Visible2 = Field4
            Guid2 = Field5
            Column2 = Field6
            Editor2 = Field7
            LogicOperator = Field8
            TableName = Field9
            Value2 = Field10
            Type2 = Field11
            Columns = Field12
            Tag = Field13
        End Enum

        ''' <summary>
        ''' Values 0 to 16 are distinct. The named members after Item17 are aliases, so Condition2
        ''' equals AggregateKind (11) and Column2 equals Column1Kind (15).
        ''' </summary>
        Private Enum FilterItemKind
            Item1 = 0
            Item2 = 1
            Item3 = 2
            Item4 = 3
            Item5 = 4
            GuidKind = 5
            LogicGuidKind = 6
            TagKind = 7
            LogicOperatorKind = 8
            ConditionValueKind = 9
            ColumnsKind = 10
            AggregateKind = 11
            ConditionKind = 12
            ValueKind = 13
            ColumnKind = 14
            Column1Kind = 15
            Item17 = 16
            None2 = Item1
            LogicGuid = Item2
            Column = Item3
            TableName = Item4
            ForeignTable = GuidKind
            Guid2 = LogicGuidKind
            Tag = TagKind
            [Operator] = LogicOperatorKind
            Aggregate = ConditionValueKind
            Columns = ColumnsKind
            Condition2 = AggregateKind
            Value2 = ConditionKind
            Type2 = ValueKind
            Column1 = ColumnKind
            Column2 = Column1Kind
        End Enum

    End Class

#End Region


#Region "Upgrade To 400 IN PROGRESS"

    Private Class SyncMetadataBuilder

        Private Const SyncMetadataKey As String = "sync_metadata"
        Private Const GuidKey As String = "guid"
        Private Const StorageGuidKey As String = "storage_guid"

        ''' <summary>
        ''' Each call builds one dictionary with a freshly generated guid, so two calls give two
        ''' different guids.
        ''' </summary>
        Public Shared Sub AddSyncMetadata(ByVal editor As SchemaEditor)
            'just create one. there is some ugliness on upgrade, but just don't worry about it now
            Dim metadata As New Dictionary(Of String, Object)
            metadata.Add("guid", Guid.NewGuid)
            ' The dictionary itself is passed here, not a list as in the editor.av calls in
            ' BuildFilters.
            editor.av("sync_metadata", metadata)
        End Sub

    End Class

#End Region


#Region "Upgrade To 450"

#Region "Attachment"

    Private Class TaskTreeFlattener

        Private Const AttachmentKey As String = "attachment"
        Private Const TreeKey As String = "tree"
        Private Const TasksKey As String = "tasks"
        Private Const GuidKey As String = "guid"
        Private Const ParentTypeKey As String = "parent_type"
        Private Const ParentTableKey As String = "parent_table"

        ''' <summary>
        ''' Reads every attachment row and replaces its content with just a parent_table name
        ''' derived from parent_type. Rows with a known parent are kept for editor.ay, and the guids
        ''' of the rest go to editor.ba.
        ''' </summary>
        Public Shared Sub FlattenTaskTree(ByVal editor As SchemaEditor)
            Dim rows As New List(Of Dictionary(Of String, Object))
            Dim rowGuids As New List(Of Guid)
            Dim deletedGuids As New List(Of Guid)
            For Each row In editor.[as]("attachment", Nothing, Nothing, Nothing)
                ' The guid and parent_type must be read before row.Clear below, which erases every
                ' key in the dictionary.
                rowGuids.Add(DirectCast(row("guid"), Guid))
                rows.Add(row)
                ' The cast to ParentKind does not check the value. Any number other than 1 or 2
                ' falls through the Select and leaves parentTable Nothing.
                Dim parentType = CType(row("parent_type"), ParentKind)
                ' After clearing, the only key set on the row is parent_table, so each kept row
                ' passed to editor.ay carries that single key.
                row.Clear()

                Dim parentTable As String = Nothing
                Select Case parentType
                    Case ParentKind.TaskParent
                        parentTable = "tasks"
                    Case ParentKind.TreeParent
                        parentTable = "tree"
                End Select
                ' This is written even when parentTable is Nothing. Such rows are removed from the
                ' list just after, so that value never reaches editor.ay.
                row("parent_table") = parentTable
                If parentTable IsNot Nothing Then
                    Continue For
                End If
                ' The current row is always the last entry of both lists, so removing the last
                ' guid and the last row keeps them aligned. For example, a parent_type of 3 moves
                ' the row's guid into deletedGuids.
                deletedGuids.Add(rowGuids(rowGuids.Count - 1))
                rowGuids.RemoveAt(rowGuids.Count - 1)
                rows.RemoveAt(rows.Count - 1)
            Next

            ' The kept rows are those whose parent_type was 1 (now "tasks") or 2 (now "tree").
            editor.ay("attachment", rows, rowGuids)
            editor.ba("attachment", deletedGuids)
        End Sub

        ''' <summary>
        ''' Value 0 is not defined, so a zero parent_type counts as unrecognised and its row's guid
        ''' ends up in deletedGuids.
        ''' </summary>
        Private Enum ParentKind
            TaskParent = 1
            TreeParent = 2
        End Enum

    End Class

#End Region

#End Region


#Region "LogicColumn"

    Partial Private Class ColumnValueConverter

        ''' <summary>
        ''' Each constant holds the text of the name it is given, for example "percent_done" and
        ''' "recurrence_enabled".
        ''' </summary>
        Private Const FilterDataColumnValueKey As String = "filter_data_column_value"
        Private Const FilterDataForeignKeyKey As String = "filter_data_foreign_key"
        Private Const TimeEstimateKey As String = "time_estimate"
        Private Const TimeSpentKey As String = "time_spent"
        Private Const PercentDoneKey As String = "percent_done"
        Private Const RecurrenceEnabledKey As String = "recurrence_enabled"
        Private Const DoneKey As String = "done"
        Private Const GuidKey As String = "guid"
        Private Const ValueKey As String = "value"
        Private Const ValueStrKey As String = "value_str"
        Private Const Column1Key As String = "column1"
        Private Const TypeKey As String = "type"
        Private Const VisibleKey As String = "visible"
        Private Const EditorVisibleKey As String = "editor_visible"

    End Class

#End Region

End Class
