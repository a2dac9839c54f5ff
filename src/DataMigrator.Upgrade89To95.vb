' Rewrites filter data for an upgrade step. ExportTasks walks the records it gets from schema.[as]
' for table key StringTable.a(1713) and splits each record's tag text into key/value pairs with
' ParsePairs. For each record it builds one root logic row, plus condition rows sorted into
' foreign-key, column-value and date-time lists. All lists are handed to schema.av together, and
' each source record is then given its root logic Guid through schema.ay. ExportFilters and
' ExportPriorities query table keys StringTable.a(1904) and StringTable.a(2028), the same keys
' ExportTasks writes to, so their results depend on whether ExportTasks ran before them.
Partial Friend NotInheritable Class DataMigrator

  Partial Private Class FilterKeys

    Private Const Tag As String = "tag"
    Private Const ListSeparator As Char = ";"c ' tag separator

    ''' <summary>
    ''' Builds every output row in memory first, then passes the whole batch on at the end, so
    ''' nothing is written until all records have been processed.
    ''' </summary>
    Public Shared Sub ExportTasks(ByVal schema As SchemaEditor)
      ' get user filter data
      Dim target As SyncTarget
      ' target (declared above) and listMode live outside both loops, so a value set for one pair
      ' carries over to later pairs and later records until a branch overwrites it.
      Dim listMode As GuidListMode
      ' updatedRecords and recordIds grow in step, one entry per source record, so position i in
      ' each list refers to the same record when both reach schema.ay.
      Dim updatedRecords As New List(Of Dictionary(Of String, Object))
      Dim recordIds As New List(Of Guid)
      ' Each condition row ends up in one of these three lists according to target; logic rows,
      ' including sub-nodes, go to logicRows.
      Dim foreignKeyRows As New List(Of Dictionary(Of String, Object))
      Dim columnValueRows As New List(Of Dictionary(Of String, Object))
      Dim dateTimeValueRows As New List(Of Dictionary(Of String, Object))
      Dim logicRows As New List(Of Dictionary(Of String, Object))

      For Each record As Dictionary(Of String, Object) In schema.[as](StringTable.a(1713), Nothing, Nothing, Nothing)

        recordIds.Add(DirectCast(record(StringTable.a(995)), Guid))

        Dim updatedRecord As New Dictionary(Of String, Object)

        updatedRecords.Add(updatedRecord)

        ' Every condition row for this record hangs under this root node through key
        ' StringTable.a(1861), either directly or through a sub-node whose own StringTable.a(1861)
        ' holds logicGuid.
        Dim logicGuid As Guid = GuidFactory.g()
        Dim logicRow As New Dictionary(Of String, Object)()
        logicRows.Add(logicRow)

        logicRow(StringTable.a(995)) = logicGuid
        logicRow(StringTable.a(1666)) = LogicOperator2.[And]

        ' CStr and CBool throw InvalidCastException if the field holds a value they cannot
        ' convert, which aborts the whole export before any output is passed on.
        Dim tagText As String = CStr(record(StringTable.a(6715)))
        Dim useSpecial As Boolean = CBool(record(StringTable.a(6685)))
        Dim useFlag As Boolean = CBool(record(StringTable.a(5548)))
        Dim addDefaultRow As Boolean = CBool(record(StringTable.a(7097)))

        Dim pairs As Dictionary(Of String, String) = ParsePairs(tagText)
        Dim index As Integer = 0
        ' The default row is emitted first and does not use up a pair. Example with two pairs and
        ' addDefaultRow True: pass one writes the default row and index goes -1 then back to 0,
        ' pass two handles pair 0, pass three handles pair 1, and the loop ends at index 2.
        Do While index < pairs.Count OrElse addDefaultRow
          Dim row As Dictionary(Of String, Object)
          Dim subLogicGuid As Guid?
          Dim key As String = Nothing
          Dim value As String = Nothing

          ' Key stays Nothing only on the default-row pass; the addDefaultRow branch below then
          ' handles it.
          If index < pairs.Count Then
            key = pairs.Keys(index)
            value = pairs.Values(index)
          End If

          row = New Dictionary(Of String, Object)()
          row.Add(StringTable.a(995), GuidFactory.g())
          row.Add(StringTable.a(1861), logicGuid)

          ' The decrement cancels the index += 1 at the bottom of the loop, so the next pass
          ' starts again at the same pair.
          If addDefaultRow Then
            index -= 1
            addDefaultRow = False

            target = SyncTarget.Tasks
            row(StringTable.a(1556)) = StringTable.a(583)
            row(StringTable.a(1618)) = StringTable.a(1728)
            row(StringTable.a(1901)) = RecordType.Task
            ' Flag values are stored as single-byte arrays, with 1 for true and 0 for false, as in
            ' the boolean case further down.
            row(StringTable.a(19392)) = New Byte() {1}
          Else

            Select Case key
              Case StringTable.a(13849)
                ' The mode read back in listMode, not the key, decides which shape of logic rows
                ' is produced.
                Dim guids As IEnumerable(Of Guid) = ParseGuidList(value, listMode)

                Select Case listMode
                  ' Prepend and Append produce a sub-node with condition Any, joined by Or for
                  ' Prepend and by Xor for Append. One column-value row and one foreign-key row
                  ' are added right here, and row is then cleared so the shared dispatch at the
                  ' bottom adds nothing more.
                  Case GuidListMode.Prepend, GuidListMode.Append
                    target = SyncTarget.Skip
                    Dim subLogicRow As New Dictionary(Of String, Object)()
                    logicRows.Add(subLogicRow)
                    subLogicGuid = GuidFactory.g()
                    subLogicRow.Add(StringTable.a(995), subLogicGuid)
                    subLogicRow.Add(StringTable.a(1725), FilterCondition.Any)
                    subLogicRow.Add(StringTable.a(1861), logicGuid)
                    If listMode = GuidListMode.Append Then
                      subLogicRow.Add(StringTable.a(1666), LogicOperator2.[Xor])
                    ElseIf listMode = GuidListMode.Prepend Then
                      subLogicRow.Add(StringTable.a(1666), LogicOperator2.[Or])
                    End If

                    row(StringTable.a(1861)) = subLogicGuid
                    row(StringTable.a(1901)) = RecordType.Task
                    row(StringTable.a(7163)) = StringTable.a(2448)
                    row(StringTable.a(19392)) = New Byte() {0}
                    columnValueRows.Add(row)

                    row = New Dictionary(Of String, Object)()
                    row(StringTable.a(995)) = GuidFactory.g()
                    row(StringTable.a(1861)) = subLogicGuid
                    row(StringTable.a(1556)) = StringTable.a(583)
                    row(StringTable.a(1618)) = StringTable.a(1728)
                    row(StringTable.a(1901)) = RecordType.Task
                    row(StringTable.a(19392)) = New Byte() {0}
                    foreignKeyRows.Add(row)

                    row = Nothing

                  Case GuidListMode.Replace2
                    ' An empty or Nothing list produces no rows at all for this pair, not even a
                    ' sub-node.
                    If guids Is Nothing OrElse guids.Count() <= 0 Then
                      row = Nothing
                    Else
                      target = SyncTarget.Skip
                      subLogicGuid = GuidFactory.g()

                      ' row serves as the template handed to BuildRows, which returns the
                      ' foreign-key rows added for the parsed Guids; they are all linked to
                      ' subLogicGuid.
                      row(StringTable.a(1901)) = RecordType.Task
                      row(StringTable.a(1556)) = StringTable.a(1571)
                      row(StringTable.a(1861)) = subLogicGuid

                      foreignKeyRows.AddRange(BuildRows(guids, row))

                      ' The sub-node for this list uses condition All and joins the root with Or.
                      row = New Dictionary(Of String, Object)()
                      row(StringTable.a(995)) = subLogicGuid
                      row(StringTable.a(1861)) = logicGuid
                      row(StringTable.a(1666)) = LogicOperator2.[Or]
                      row(StringTable.a(1725)) = FilterCondition.All
                      logicRows.Add(row)

                      row = Nothing
                    End If
                End Select

              Case StringTable.a(13192)
                target = SyncTarget.Tasks

                Dim priorityGuid As Guid
                Dim parsedKind As DueKind

                ' A parsed priority is stored as a foreign-key row. Plain maps to Task, Relative
                ' to Section and Absolute to Group, and the last two also set key
                ' StringTable.a(1618).
                If TryParsePriority(value, parsedKind, priorityGuid) Then
                  row(StringTable.a(1556)) = StringTable.a(1588)
                  row(StringTable.a(1595)) = priorityGuid

                  Select Case parsedKind
                    Case DueKind.Plain
                      row(StringTable.a(1901)) = RecordType.Task
                    Case DueKind.Relative
                      row(StringTable.a(1901)) = RecordType.Section
                      row(StringTable.a(1618)) = StringTable.a(1345)
                    Case DueKind.Absolute
                      row(StringTable.a(1901)) = RecordType.Group
                      row(StringTable.a(1618)) = StringTable.a(1345)
                  End Select

                Else
                  row = Nothing
                End If

              ' The four date-like keys share one path and differ only in the column name written
              ' under StringTable.a(7137).
              Case StringTable.a(13185), StringTable.a(14484), StringTable.a(14466), StringTable.a(13241)
                Dim categoryDate As Date?, category As CategoryKind

                If TryParseCategoryDate(value, category, categoryDate) Then
                  ' A category that needs a date but parsed without one yields no row. Exit Select
                  ' leaves the Select Case key block, so control jumps straight to the dispatch
                  ' with row set to Nothing.
                  If Not categoryDate.HasValue AndAlso IsDateCategory(category) Then
                    row = Nothing
                    Exit Select
                  End If
                  target = SyncTarget.Nodes

                  Dim columnName As String = Nothing
                  Select Case key
                    Case StringTable.a(13185)
                      columnName = StringTable.a(2522)
                    Case StringTable.a(14484)
                      columnName = StringTable.a(2515)
                    Case StringTable.a(14466)
                      columnName = StringTable.a(6044)
                    Case StringTable.a(13241)
                      columnName = StringTable.a(2500)
                  End Select

                  row(StringTable.a(7137)) = columnName
                  row(StringTable.a(2014)) = categoryDate

                  ' The stored category is NextCategory(category), not the parsed one.
                  row(StringTable.a(2005)) = NextCategory(category)
                  ' Each flag is True only when the record's option is on and the key qualifies;
                  ' when the option is off, the flag is False whatever the key.
                  row(StringTable.a(1987)) = (useSpecial AndAlso IsSpecialValue(key))
                  row(StringTable.a(2044)) = (useFlag AndAlso IsFlagValue(key))
                Else
                  row = Nothing
                End If

              ' Each of the three text keys gets its own Or sub-node under the root, with
              ' condition Begin, Exact or End matching the key. ParseGuids supplies the ids from
              ' which BuildRowsFromIds builds the foreign-key rows.
              Case StringTable.a(673), StringTable.a(13840), StringTable.a(13839)
                target = SyncTarget.Skip
                Dim textLogicRow As New Dictionary(Of String, Object)()
                logicRows.Add(textLogicRow)
                subLogicGuid = GuidFactory.g()
                textLogicRow(StringTable.a(995)) = subLogicGuid
                textLogicRow(StringTable.a(1861)) = logicGuid
                textLogicRow(StringTable.a(1666)) = LogicOperator2.[Or]

                Select Case key
                  Case StringTable.a(673)
                    row(StringTable.a(1556)) = StringTable.a(1624)
                    textLogicRow(StringTable.a(1725)) = FilterCondition.Begin
                  Case StringTable.a(13840)
                    row(StringTable.a(1556)) = StringTable.a(1461)
                    textLogicRow(StringTable.a(1725)) = FilterCondition.Exact
                  Case StringTable.a(13839)
                    row(StringTable.a(1556)) = StringTable.a(1495)
                    textLogicRow(StringTable.a(1725)) = FilterCondition.[End]
                End Select

                row(StringTable.a(1901)) = RecordType.Task
                row(StringTable.a(1861)) = subLogicGuid
                foreignKeyRows.AddRange(BuildRowsFromIds(ParseGuids(value), row))

                row = Nothing

              Case StringTable.a(14527), StringTable.a(14504), StringTable.a(14502), StringTable.a(14559)
                Dim sizeKind As DueKind
                Dim size As Long

                If TryParseKindAndSize(value, sizeKind, size) Then
                  target = SyncTarget.Lists
                  Dim primaryColumn As String = Nothing
                  Dim secondaryColumn As String = Nothing

                  ' Parent is the default link; only key StringTable.a(14502) switches to Sibling
                  ' and also fills the secondary column. For every other key, secondaryColumn is
                  ' stored as Nothing.
                  Dim linkKind As ParentLinkKind = ParentLinkKind.Parent

                  Select Case key
                    Case StringTable.a(14527)
                      primaryColumn = StringTable.a(2532)
                    Case StringTable.a(14504)
                      primaryColumn = StringTable.a(2070)
                    Case StringTable.a(14502)
                      primaryColumn = StringTable.a(2532)
                      linkKind = ParentLinkKind.Sibling
                      secondaryColumn = StringTable.a(2070)
                    Case StringTable.a(14559)
                      primaryColumn = StringTable.a(2061)
                  End Select

                  row(StringTable.a(7163)) = primaryColumn
                  row(StringTable.a(1939)) = linkKind
                  row(StringTable.a(7156)) = secondaryColumn

                  Dim durationType As RecordType

                  ' Plain maps to Task, Relative to Group and Absolute to Section. If sizeKind is
                  ' none of the three, durationType keeps its default of 0, which is
                  ' RecordType.Default.
                  Select Case sizeKind
                    Case DueKind.Plain
                      durationType = RecordType.Task
                    Case DueKind.Relative
                      durationType = RecordType.Group
                    Case DueKind.Absolute
                      durationType = RecordType.Section
                  End Select

                  row(StringTable.a(1901)) = durationType

                  ' For column StringTable.a(2061) the size is stored as a 4-byte Int32; every
                  ' other column gets an 8-byte Int64. For example, size 90 gives 4 bytes here and
                  ' 8 bytes otherwise. CInt throws OverflowException for sizes outside the Int32
                  ' range.
                  If primaryColumn = StringTable.a(2061) Then
                    row(StringTable.a(19392)) = BitConverter.GetBytes(CInt(size))
                    ' Both Exit Select statements leave the Select Case key block, so only a
                    ' failed TryParseKindAndSize reaches the row = Nothing below.
                    Exit Select
                  End If

                  row(StringTable.a(19392)) = BitConverter.GetBytes(size)
                  Exit Select
                End If

                row = Nothing

              Case StringTable.a(12932)
                Dim boolValue As Boolean?

                ' A Nothing result means the value did not parse, and no row is produced; True and
                ' False are stored as the single bytes 1 and 0.
                boolValue = ParseOptionalBool(value)

                If boolValue.HasValue Then
                  target = SyncTarget.Lists
                  row(StringTable.a(7163)) = StringTable.a(5561)
                  row(StringTable.a(1901)) = RecordType.Task
                  If boolValue.GetValueOrDefault() Then
                    row(StringTable.a(19392)) = New Byte() {1}
                  Else
                    row(StringTable.a(19392)) = New Byte() {0}
                  End If
                Else
                  row = Nothing
                End If

            End Select
          End If

          ' Every row built in this loop starts with two entries, so the Count check only rejects
          ' Nothing. A Skip target passes the test, but the Select has no Skip case, because those
          ' rows were already placed inside their branch.
          If (row IsNot Nothing AndAlso 0 < row.Count) OrElse target = SyncTarget.Skip Then
            Select Case target
              Case SyncTarget.Tasks
                foreignKeyRows.Add(row)
              Case SyncTarget.Lists
                columnValueRows.Add(row)
              Case SyncTarget.Nodes
                dateTimeValueRows.Add(row)
            End Select
          End If

          index += 1
        Loop

        ' The root Guid is recorded even when the tag produced no condition rows, so every source
        ' record points to a logic row.
        updatedRecord(StringTable.a(7125)) = logicGuid
      Next record

      ' commit data
      schema.av(StringTable.a(2028), foreignKeyRows)
      ' The four lists go to schema.av under their table keys. updatedRecords and recordIds,
      ' aligned by index, then go to schema.ay under StringTable.a(1713), the same key the records
      ' were read from.
      schema.av(StringTable.a(1884), columnValueRows)
      schema.av(StringTable.a(1976), dateTimeValueRows)
      schema.av(StringTable.a(1904), logicRows)
      schema.ay(StringTable.a(1713), updatedRecords, recordIds)
    End Sub

    ''' <summary>
    ''' Lowercase task field names kept as literals; the key comparisons in ExportTasks use
    ''' StringTable.a values instead.
    ''' </summary>
    Private Class TaskFieldNames
      Public Const Status As String = "status"
      Public Const Priority As String = "priority"
      Public Const DueDate As String = "duedate"
      Public Const StartDate As String = "startdate"
      Public Const CreationDate As String = "creationdate"
      Public Const CompletionDate As String = "completiondate"
      Public Const ItemType As String = "type"
      Public Const AssignedTo As String = "assignedto"
      Public Const Context As String = "context"
      Public Const TimeEstimate As String = "timeestimate"
      Public Const TimeSpent As String = "timespent"
      Public Const TimeLeft As String = "timeleft"
      Public Const PercentDone As String = "percentdone"
      Public Const Recurrence As String = "recurrence"
    End Class

    ''' <summary>
    ''' These numeric values are what gets stored under key StringTable.a(1901).
    ''' </summary>
    Private Enum RecordType
      [Default] = 0
      Task = 1
      Folder = 2
      Group = 3
      Section = 4
    End Enum

    ''' <summary>
    ''' Selects the shape of logic rows built for a parsed Guid list: Prepend and Append share one
    ''' shape and differ only in operator, while Replace2 builds a BuildRows batch.
    ''' </summary>
    Private Enum GuidListMode
      Prepend = 0
      Append = 1
      Replace2 = 2
    End Enum

    Private Enum DueKind
      Plain = 0
      Relative = 1
      Absolute = 2
    End Enum

    ''' <summary>
    ''' Tasks sends the row to foreignKeyRows, Lists to columnValueRows and Nodes to
    ''' dateTimeValueRows. Skip marks a pair whose rows were added inside its branch, or that
    ''' produced none.
    ''' </summary>
    Private Enum SyncTarget
      Tasks = 0
      Lists = 1
      Nodes = 2
      Skip = 3
    End Enum

    Public Enum ParentLinkKind
      Parent = 0
      Sibling = 1
      Root = 2
    End Enum

    Private Enum CategoryKind
      Unknown = 0
      Text = 1
      Number = 2
      [Boolean] = 3
      [Date] = 4
      Time = 5
      Duration = 6
      Percent = 7
      Symbol = 8
      Tag = 9
      Folder = 10
      Context = 11
      Deadline = 12
      Recurrence = 13
      Custom = 14
    End Enum

    Private Enum FilterOperator
      None = 0
      Equals2 = 1
      NotEquals = 2
      Contains = 3
      NotContains = 4
      StartsWith = 5
      EndsWith = 6
      Greater = 7
      GreaterOrEqual = 8
      Less = 9
      LessOrEqual = 10
      Between = 11
      IsEmpty = 12
      IsNotEmpty = 13
      IsTrue = 14
      IsFalse = 15
    End Enum

    ''' <summary>
    ''' Stored under key StringTable.a(1666) to say how a logic node joins its parent: And for
    ''' roots, Or or Xor for sub-nodes.
    ''' </summary>
    Public Enum LogicOperator2
      Unknown = 0
      [And] = 1
      [Or] = 2
      [Not] = 3
      [Xor] = 4
    End Enum

    ''' <summary>
    ''' Stored under key StringTable.a(1725) on sub-nodes.
    ''' </summary>
    Private Enum FilterCondition
      Any = 0
      All = 1
      Begin = 2
      [End] = 3
      Exact = 4
    End Enum
  End Class

  ''' <summary>
  ''' Adds a default foreign-key row under logic records that match a query and have nothing else
  ''' attached.
  ''' </summary>
  Private Class FilterRowExporter
    Private Const FilterLogicKey As String = "filter_logic"
    Private Const TagKey As String = "tag"
    Private Const ZeroValue As String = "0"
    Private Const GuidKey As String = "guid"
    Private Const LogicGuidKey As String = "logic_guid"
    Private Const DeletedKey As String = "deleted"
    Private Const LogicOperatorKey As String = "logic_operator"
    Private Const FilterDataForeignKey As String = "filter_data_foreign_key"
    Private Const ForeignTableNameKey As String = "foreign_table_name"
    Private Const ConditionKey As String = "condition"
    Private Const ForeignColumnKey As String = "foreign_column"
    Private Const ValueKey As String = "value"
    Private Const FilterDataColumnValueKey As String = "filter_data_column_value"
    Private Const FilterDataDatetimeValueKey As String = "filter_data_datetime_value"
    Private Const TreeKey As String = "tree"
    Private Const ShowCheckboxesKey As String = "show_checkboxes"

    Public Shared Sub ExportFilters(ByVal schema As SchemaEditor)
      ' One dictionary is reused for every record. Only its Guid and parent keys change between
      ' calls to schema.av; the other four entries stay fixed.
      Dim row As New Dictionary(Of String, Object)()

      row(StringTable.a(1556)) = StringTable.a(583)
      row(StringTable.a(1618)) = StringTable.a(1728)
      ' SyncStage.Read2 has the value 1, the same number ExportTasks stores under this key as
      ' RecordType.Task for its default row.
      row(StringTable.a(1901)) = SyncStage.Read2
      row(StringTable.a(19392)) = New Byte() {1}

      ' get data
      For Each record As Dictionary(Of String, Object) In schema.[as](StringTable.a(1904), String.Format(StringTable.a(14539), StringTable.a(1725), StringTable.a(16984), StringTable.a(591), StringTable.a(1666), 2), Nothing, New String() {StringTable.a(995), StringTable.a(1861)})

        ' The Guid checked below is the record's StringTable.a(1861) value, not its own
        ' StringTable.a(995) id.
        Dim logicGuid As Guid = DirectCast(record(StringTable.a(1861)), Guid)

        Dim condition As String = String.Format(StringTable.a(14575), StringTable.a(591), StringTable.a(1861), logicGuid, StringTable.a(1725), StringTable.a(16984))
        ' The record is skipped as soon as any of the four follow-up queries returns rows: first a
        ' logic-table check, then the foreign-key, column-value and date-time tables, each
        ' filtered on this Guid.
        If schema.[as](StringTable.a(1904), condition, Nothing, New String() {StringTable.a(995)}).Count <> 0 Then
          Continue For
        End If

        condition = String.Format(StringTable.a(15157), StringTable.a(591), StringTable.a(1861), logicGuid)

        If schema.[as](StringTable.a(2028), condition, Nothing, New String() {StringTable.a(995)}).Count <> 0 Then
          Continue For
        End If

        If schema.[as](StringTable.a(1884), condition, Nothing, New String() {StringTable.a(995)}).Count <> 0 Then
          Continue For
        End If

        If schema.[as](StringTable.a(1976), condition, Nothing, New String() {StringTable.a(995)}).Count <> 0 Then Continue For

        ' A fresh Guid per iteration gives each added row its own id even though the same
        ' dictionary object is passed every time.
        row(StringTable.a(995)) = System.Guid.NewGuid()
        row(StringTable.a(1861)) = logicGuid

        schema.av(StringTable.a(2028), row)
      Next record

    End Sub

    Private Enum SyncStage
      Start = 0
      Read2 = 1
      Write = 2
      Commit = 3
      Finish = 4
    End Enum

    Private Enum FilterNodeKind
      Unused = 0
      Pending = 1
      Running = 2
      Done = 3
      Failed = 4
    End Enum
  End Class

  ''' <summary>
  ''' Clears one field on foreign-key rows of a single kind.
  ''' </summary>
  Private Class PriorityRowExporter
    Private Const FilterDataForeignKey As String = "filter_data_foreign_key"
    Private Const PrioritiesKey As String = "priorities"
    Private Const GuidKey As String = "guid"
    Private Const ForeignTableNameKey As String = "foreign_table_name"
    Private Const ConditionKey As String = "condition"
    Private Const ForeignColumnKey As String = "foreign_column"

    Public Shared Sub ExportPriorities(ByVal schema As SchemaEditor)
      Dim ids As New List(Of Guid)()
      Dim rows As New List(Of Dictionary(Of String, Object))()

      ' The query is built from format string StringTable.a(15199) with column StringTable.a(1556)
      ' and value StringTable.a(1588), the same pair ExportTasks writes on priority rows.
      For Each record As Dictionary(Of String, Object) In schema.[as](StringTable.a(2028), String.Format(StringTable.a(15199), StringTable.a(1556), StringTable.a(1588)), Nothing, Nothing)
        ' The stored number is converted with CInt and compared as a PriorityKind. Value 1 is Leaf
        ' here and is the same number ExportTasks writes as RecordType.Task.
        Dim kind As PriorityKind = CInt(record(StringTable.a(1901)))

        If kind = PriorityKind.Leaf Then
          Dim row As New Dictionary(Of String, Object)()
          ids.Add(DirectCast(record(StringTable.a(995)), Guid))
          rows.Add(row)
          ' Each update row carries only key StringTable.a(1618), set to Nothing. ids and rows are
          ' added together so that their positions match for schema.ay.
          row(StringTable.a(1618)) = Nothing
        End If
      Next record

      ' With no matching records, both lists are empty when passed on.
      schema.ay(StringTable.a(2028), rows, ids)
    End Sub

    Private Enum PriorityKind
      Root = 0
      Leaf = 1
      Branch = 2
      Hidden = 3
      Deleted = 4
    End Enum
  End Class

  Partial Private Class TaskTableNames
    ''' <summary>
    ''' Table and column names kept as plain private literals; the exporter methods pass
    ''' StringTable.a values instead.
    ''' </summary>
    Private Const TasksTable As String = "tasks"
    ' Columns
    Private Const GuidColumn As String = "guid"
    Private Const MasterIdColumn As String = "master_id"
    Private Const TreeGuidColumn As String = "tree_guid"
    Private Const ParentTaskGuidColumn As String = "parent_task_guid"
    Private Const ArchivedTreeGuidColumn As String = "archived_tree_guid"
    Private Const ArchivedParentTaskGuidColumn As String = "archived_parent_task_guid"
    Private Const LocalChangesColumn As String = "local_changes"
    Private Const TableNameColumn As String = "table_name"
    Private Const ColumnNameColumn As String = "column_name"
    Private Const RowGuidColumn As String = "row_guid"
    Private Const RowMasterIdColumn As String = "row_master_id"
    Private Const ChangeDateUtcColumn As String = "change_date_utc"
  End Class

End Class
