' Exports the tasks, memos and spreadsheets under the selected tree nodes to CSV or HTML.
' ExportTasks sorts the chosen node ids by node type and collects tasks in one of two ways: it
' runs an explicit selection through a query, or it calls GatherTasks, which replays the list view
' to recover display order. It then groups everything with GroupForExport and passes the groups to
' WriteCsv or WriteHtml. The helpers below build HTML pieces: headings, memo and spreadsheet
' bodies, attachment lists, colour style rules and checkmark text. The options object is changed
' during an export, so callers see the new values of y, i and b afterwards.
Imports System.IO
Imports System.Text
Imports ComponentOwl.BetterListView
Imports Tellenia
Imports Tellenia.Stdlw

Partial Friend NotInheritable Class TaskColumnFormatter
    Inherits ColumnFormatterBase(Of TaskItem2)

#Region "Variables"
    ''' <summary>
    ''' Warning shown when the export finds nothing and the TaskManagement feature is not available.
    ''' </summary>
    Private _emptyMessage As String
#End Region 'Variables

#Region "Create Documentation methods"
    ''' <summary>
    ''' Returns False after showing a warning when there is nothing to export, and also returns
    ''' False when the format is neither CSV nor HTML. In every other case it returns the result of
    ''' the writer.
    ''' </summary>
    Public Function ExportTasks(options As ExportOptions) As Boolean
        ' A set options.m forces options.y on. That skips the NotHiddenConst narrowing below and
        ' is also passed on through GatherTasks.
        If options.m IsNot Nothing Then
            options.y = True
        End If

        Dim toDoListGuids As New List(Of Guid)
        Dim memoGuids As New List(Of Guid)
        Dim spreadsheetGuids As New List(Of Guid)

        For Each treeGuid As Guid In options.a
            Select Case DataModels.ModelTree.GetById(treeGuid).Type
                Case TreeItem.eType.Memo : memoGuids.Add(treeGuid)
                Case TreeItem.eType.Spreadsheet : spreadsheetGuids.Add(treeGuid)
                Case TreeItem.eType.ToDoList : toDoListGuids.Add(treeGuid)
            End Select
        Next

        ' Starts as an empty array rather than Nothing, so if neither branch below assigns it, the
        ' empty check still sees zero tasks.
        Dim tasks As IEnumerable(Of TaskItem2) = New TaskItem2(-1) {}
        Dim source As DataTable(Of Guid, TaskItem2) = ReadOnlyTableFactory.s(Of Guid, TaskItem2)(DbTable)

        ' Unless options.y is set, the read-only source is narrowed through Columns.NotHiddenConst
        ' before the query is built on it.
        If Not options.y Then
            source = ReadOnlyTableFactory.v(Of Guid, TaskItem2)(source, Columns.NotHiddenConst, True)
        End If

        ' The query is keyed by ParentNodeKey. Both Using blocks close before grouping starts.
        Using query As TaskQueryResult(Of Guid, TaskItem2, Guid, TaskFilter, TaskSorter, PairEventArgs(Of TaskFilter), IComputedTask) =
                ReadOnlyTableFactory.d(Of Guid, TaskItem2, Guid, TaskFilter, TaskSorter, PairEventArgs(Of TaskFilter), IComputedTask)(source, AddressOf ParentNodeKey, DbHelper.c(), False, False)

            Using batch As IDisposable = BeginQueryBatch(query)
                ' Selection branch: the ids in options.c are resolved through the query and
                ' expanded with subtasks when options.aa is set. They are then ordered by
                ' InTaskListOrder, which takes only the first id in options.a, so options.a must
                ' not be empty because First throws on an empty sequence.
                If options.d = True Then
                    Dim selectedTasks As IEnumerable(Of TaskItem2) = query(options.c)

                    If options.aa = True Then selectedTasks = WithSubtasks(selectedTasks, False, query)

                    tasks = query(InTaskListOrder(options.a.First(), selectedTasks, options.b, options.ab))
                ElseIf toDoListGuids.Count > 0 Then
                    tasks = GatherTasks(options, toDoListGuids)
                End If
            End Using
        End Using

        If tasks Is Nothing OrElse tasks.Count() = 0 Then 'empty list of filtered tasks or list of selected tasks
            ' Aborts only when there are no memos or spreadsheets either. The message is chosen in
            ' order: feature off shows _emptyMessage, a used filter shows one string, and anything
            ' else shows the other.
            If memoGuids.Count = 0 AndAlso _
                   spreadsheetGuids.Count = 0 Then
                If AppServices.FeatureManager.av(eFeature.TaskManagement) = False Then
                    MessageService.a(AppContext2.frmMainInstance).ShowExclamation(_emptyMessage, Nothing)
                ElseIf options.FilterUsed Then
                    MessageService.a(AppContext2.frmMainInstance).ShowExclamation(StringTable.a(41340), Nothing)
                Else
                    MessageService.a(AppContext2.frmMainInstance).ShowExclamation(StringTable.a(41456), Nothing)
                End If

                Return False
            End If
        End If

        ' Without tasks, grouping is forced to NoSort so GroupForExport builds groups from the memos and
        ' spreadsheets alone.
        If tasks Is Nothing OrElse tasks.Count() = 0 Then
            options.i = ePrint_Step3_GroupBy.NoSort
        End If

        ' The groups are built from the tasks and from the memo and spreadsheet ids together;
        ' grouped.a holds the resulting groups.
        Dim grouped As ExportData = GroupForExport(options.i, tasks, memoGuids, spreadsheetGuids)

        ' Grouping can still produce no groups, for example when a filter leaves nothing. The user
        ' then gets the same filter-dependent warning and nothing is written.
        If grouped.a.Count = 0 Then
            If options.FilterUsed Then
                MessageService.a(AppContext2.frmMainInstance).ShowExclamation(StringTable.a(41340), Nothing)
            Else
                MessageService.a(AppContext2.frmMainInstance).ShowExclamation(StringTable.a(41456), Nothing)
            End If

            Return False
        End If

        ' When both options.n and options.p are set, the first group receives options.o in two
        ' forms: one through HtmlUtil.g and one CSV-escaped. grouped.a(0) is known to exist
        ' because of the count check above.
        If options.n And options.p Then
            grouped.a(0).b = HtmlUtil.g(options.o)
            grouped.a(0).c = HtmlUtil.EscapeCsvCell(options.o, False)
        End If

        ' Runs only when neither grouping nor sorting was requested. A task group is re-sorted
        ' with CompareByPosition when the to-do list of its first task uses manual sort. Memo,
        ' spreadsheet and empty groups are skipped, and so are groups whose first task has no
        ' TreeGuid.
        If options.i = ePrint_Step3_GroupBy.NoSort AndAlso options.j = ePrint_Step3_Sort.NoSort Then
            For Each exportGroup As ExportGroup In grouped.a
                If (exportGroup.a = eGroupType.Memo OrElse exportGroup.a = eGroupType.Spreadsheet) OrElse exportGroup.d.Count = 0 Then 'spreadsheet or memo
                    Continue For
                End If

                If Not exportGroup.d(0).TreeGuid.HasValue Then Continue For

                If DataModels.ModelTree.GetById(exportGroup.d(0).TreeGuid.Value).ManualSort = False Then Continue For

                exportGroup.d.Sort(AddressOf CompareByPosition)
            Next
        End If

        ' The export format decides the writer, and that writer's result becomes the result of the
        ' whole export.
        If options.ac = eExportFormat.CSV Then
            Return WriteCsv(options, grouped)
        ElseIf options.ac = eExportFormat.HTML Then
            Return WriteHtml(options, grouped)
        End If

        Return False
    End Function

    ''' <summary>
    ''' Queries the visible tasks and indexes them by GetTaskKey. It then fills a hidden
    ''' AttachmentListView with the same options and comparer, so the returned list follows the
    ''' order the list view would show. Items in the list view with no matching queried task are
    ''' logged and left out.
    ''' </summary>
    Private Function GatherTasks(options As ExportOptions, treeGuids As IEnumerable(Of Guid)) As IList(Of TaskItem2)
        Dim filter As IFilter(Of TaskItem2) = Nothing

        ' The due-date range filter is used when options.e is set; options.f and options.g must
        ' then both have values, because .Value is read.
        If options.e = True Then
            filter = DbTable.CND.f(options.f.Value, options.g.Value, Columns.DueDate)
        End If

        Dim queried As QueryResult(Of TaskItem2) = QueryVisibleTasks(treeGuids, ListHelpers.Adapt(Of Guid, Guid?)(options.FilterIDs), options.m, options.b, options.y, options.z, filter)

        Dim tasksById As Dictionary(Of Guid, TaskItem2) = queried.ToDictionary(Of Guid)(AddressOf GetTaskKey)

        Dim orderedTasks As New List(Of TaskItem2)(tasksById.Count)

        Using listView As New AttachmentListView
            With listView
                .BeginUpdate()

                ' Nothing when no sort was chosen. Otherwise it is the column and direction used
                ' as the secondary sort while filling.
                Dim secondarySort As SortSpec? = BuildSortSpec(options.j, options.k)

                .ItemComparer = New TaskItemComparer(options.ab)

                DataModels.ModelColumns.y(listView, True)

                ' By default there is a single fill pass that covers all the trees together.
                Dim idGroups As IEnumerable(Of IEnumerable(Of Guid)) = New IEnumerable(Of Guid)() {treeGuids}

                ' With no sort, no grouping and more than one list, each list gets its own pass,
                ' so the output runs list by list. For example, three lists give three passes of
                ' one id each. The view mode is also reset to Unknown with a log entry, and that
                ' change stays on options.
                If options.j = ePrint_Step3_Sort.NoSort AndAlso treeGuids.Count() > 1 AndAlso options.i = ePrint_Step3_GroupBy.NoSort Then
                    Dim singleGroups As New List(Of IEnumerable(Of Guid))(treeGuids.Count())

                    For Each treeGuid As Guid In treeGuids
                        singleGroups.Add(New Guid() {treeGuid})
                    Next

                    idGroups = singleGroups

                    If options.b <> eMain_ViewMode.Unknown Then
                        Logger.o(StringTable.a(41047), Nothing)
                        options.b = eMain_ViewMode.Unknown
                    End If
                End If

                For Each ids As IEnumerable(Of Guid) In idGroups
                    'insert the tasks in the list
                    FillListView(listView, ids, ListHelpers.Adapt(Of Guid, Guid?)(options.FilterIDs), options.m, options.b, Nothing, False, True,
                       secondarySort, options.y, options.z, Nothing, filter, TaskVisualInfo)

                    ' After each pass, every item in the list view is mapped back to its task
                    ' through its guid, which preserves the order in which the view placed it.
                    For Each listItem As BetterListViewItem In listView

                        Dim taskGuid As Guid = AttachmentListView.d(listItem)
                        Dim foundTask As TaskItem2 = Nothing

                        If tasksById.TryGetValue(taskGuid, foundTask) = True Then
                            orderedTasks.Add(foundTask)
                        Else
                            Logger.o(StringTable.a(41146), Nothing)
                        End If
                    Next
                Next
            End With
        End Using

        Return orderedTasks
    End Function

#Region "Helpers"
    ''' <summary>
    ''' Returns Nothing for NoSort. Any other value becomes the guid of the column from
    ''' MapSortToColumn, paired with the direction flag.
    ''' </summary>
    Private Function BuildSortSpec(sort As ePrint_Step3_Sort, sortDirection As Boolean) As SortSpec?
        Select Case sort
            Case ePrint_Step3_Sort.NoSort : Return Nothing
            Case Else : Dim columnGuid As Guid = DataModels.ModelColumns.d(MapSortToColumn(sort)).Guid
                Dim spec As New SortSpec(columnGuid, sortDirection)

                Return spec
        End Select
    End Function

    ''' <summary>
    ''' Maps each sort choice to its column, one to one. ReminderDate maps to Reminder and TaskType
    ''' maps to Type. Any value not listed is logged and falls back to the Name column.
    ''' </summary>
    Public Function MapSortToColumn(sort As ePrint_Step3_Sort) As TaskColumns.eColumns
        Select Case sort
            Case ePrint_Step3_Sort.Status : Return TaskColumns.eColumns.Status
            Case ePrint_Step3_Sort.TaskName : Return TaskColumns.eColumns.Name
            Case ePrint_Step3_Sort.AssignedTo : Return TaskColumns.eColumns.AssignedTo
            Case ePrint_Step3_Sort.ChangeDate : Return TaskColumns.eColumns.ChangeDate
            Case ePrint_Step3_Sort.CompletionDate : Return TaskColumns.eColumns.CompletionDate
            Case ePrint_Step3_Sort.Context : Return TaskColumns.eColumns.Context
            Case ePrint_Step3_Sort.CreationDate : Return TaskColumns.eColumns.CreationDate
            Case ePrint_Step3_Sort.DueDate : Return TaskColumns.eColumns.DueDate
            Case ePrint_Step3_Sort.PercentDone : Return TaskColumns.eColumns.PercentDone
            Case ePrint_Step3_Sort.Priority : Return TaskColumns.eColumns.Priority
            Case ePrint_Step3_Sort.Recurrence : Return TaskColumns.eColumns.Recurrence
            Case ePrint_Step3_Sort.ReminderDate : Return TaskColumns.eColumns.Reminder
            Case ePrint_Step3_Sort.StartDate : Return TaskColumns.eColumns.StartDate
            Case ePrint_Step3_Sort.TimeEstimate : Return TaskColumns.eColumns.TimeEstimate
            Case ePrint_Step3_Sort.TimeLeft : Return TaskColumns.eColumns.TimeLeft
            Case ePrint_Step3_Sort.TimeSpent : Return TaskColumns.eColumns.TimeSpent
            Case ePrint_Step3_Sort.ToDoList : Return TaskColumns.eColumns.ToDoList
            Case ePrint_Step3_Sort.ToDoListFullPath : Return TaskColumns.eColumns.ToDoListFullPath
            Case ePrint_Step3_Sort.TaskType : Return TaskColumns.eColumns.Type
            Case Else
                Logger.o(StringTable.a(41166), Nothing)
                Return TaskColumns.eColumns.Name
        End Select
    End Function

#End Region 'Helpers
#Region "Group First"

    ''' <summary>
    ''' Writes nothing for a null or empty heading. Otherwise the level number is placed between two
    ''' fixed fragments, so level 2 writes the digit 2 at that point.
    ''' </summary>
    Private Sub WriteHeading(heading As String, level As Integer, writer As StreamWriter)

        If String.IsNullOrEmpty(heading) Then Return

        writer.WriteLine(StringTable.a(41502))
        writer.Write(StringTable.a(42503) & level & StringTable.a(42549))
        writer.WriteLine(StringTable.a(42578) & heading & StringTable.a(42583))

        writer.WriteLine(StringTable.a(41561))
    End Sub

    ''' <summary>
    ''' The body is written only when the spreadsheet is complete and has data. The renderer gets
    ''' the node guid as text, and its two output parts are written in order. Attachments are still
    ''' listed when includeExtInfo is set, even if the body was skipped.
    ''' </summary>
    Private Sub WriteSpreadsheet(exportGroup As ExportGroup, index As Integer, embedData As Boolean, includeExtInfo As Boolean, writer As StreamWriter)
        Dim node As TreeItem = DataModels.ModelTree.GetById(exportGroup.e)

        If node.Spreadsheet.IsComplete Then
            If node.Spreadsheet.HasData Then
                writer.WriteLine(StringTable.a(42093))
                writer.Write(StringTable.a(42224) & index & StringTable.a(41857))

                Dim data As Byte() = node.Spreadsheet.Data
                Dim rendered As SpreadsheetRenderer.RenderedSpreadsheet = SpreadsheetRenderer.c(data, True, embedData, exportGroup.e.ToString)

                writer.Write(rendered.a)
                writer.Write(rendered.b)
                writer.WriteLine(StringTable.a(42759))

                writer.WriteLine(StringTable.a(41561))
            End If
        End If

        If includeExtInfo Then
            WriteAttachments(exportGroup.e, AttachmentKind.Spreadsheet, index, writer)
        End If 'If includeExtInfo
    End Sub

    ''' <summary>
    ''' Follows the same pattern as WriteSpreadsheet. Here the renderer gets a fixed prefix joined
    ''' to the node guid, and the attachment list uses the Memo attachment kind.
    ''' </summary>
    Private Sub WriteMemo(exportGroup As ExportGroup, index As Integer, embedData As Boolean, includeExtInfo As Boolean, writer As StreamWriter)
        Dim node As TreeItem = DataModels.ModelTree.GetById(exportGroup.e)

        If node.Memo.IsComplete Then
            If node.Memo.HasData Then
                writer.WriteLine(StringTable.a(42093))
                writer.Write(StringTable.a(42224) & index & StringTable.a(41857))

                Dim rendered As MemoRenderer.RenderedMemo = MemoRenderer.d(node.Memo.Data, embedData, StringTable.a(42562) & exportGroup.e.ToString)

                writer.Write(rendered.a)
                writer.Write(rendered.b)
                writer.WriteLine(StringTable.a(42759))

                writer.WriteLine(StringTable.a(41561))
            End If
        End If

        If includeExtInfo Then
            WriteAttachments(exportGroup.e, AttachmentKind.Memo, index, writer)
        End If 'if includeExtInfo
    End Sub

    ''' <summary>
    ''' Writes nothing when there is no owner guid or when CollectionHelper.o is true for the loaded
    ''' list. The label differs between one attachment and several, and a separator goes before
    ''' every entry except the first.
    ''' </summary>
    Private Sub WriteAttachments(ownerGuid As Guid?, kind As AttachmentKind, index As Integer, writer As StreamWriter)

        If ownerGuid.HasValue = False Then Return

        Dim attachments As IList(Of Attachment3) = DataModels.ModelAttachments.Store.u(New AttachmentSet(ownerGuid, kind))

        If CollectionHelper.o(attachments) Then Return

        writer.WriteLine(StringTable.a(42093))
        writer.Write(StringTable.a(42224) & index & StringTable.a(41857))

        If attachments.Count > 1 Then
            writer.Write(StringTable.a(42567))
        Else
            writer.Write(StringTable.a(42598))
        End If

        Dim isFirst As Boolean = True

        For Each attachment As Attachment3 In attachments

            If isFirst = False Then
                writer.Write(StringTable.a(42624))
            Else
                isFirst = False
            End If

            Dim fileName As String
            Dim folderName As String
            Dim prefix As String

            ' Files and messages fall back to the full path when the short name is empty. Folders
            ' show the last path segment; a folder path ending in a separator gives an empty
            ' segment, so the whole path is shown instead. Web links get a name prefix only when
            ' the name contains more than whitespace.
            Select Case attachment.Type
                Case eAttachmentType.File, eAttachmentType.Message
                    fileName = attachment.ShortFileName

                    If String.IsNullOrEmpty(fileName) Then fileName = attachment.FilePath

                    writer.Write(HtmlUtil.HtmlEncodeWithBreaks(fileName, True))
                Case eAttachmentType.Folder
                    folderName = IO.Path.GetFileName(attachment.FolderPath)
                    If String.IsNullOrEmpty(folderName) Then folderName = attachment.FolderPath
                    writer.Write(HtmlUtil.HtmlEncodeWithBreaks(folderName, True) & StringTable.a(42717))
                Case eAttachmentType.Link_Mail
                    writer.Write(StringTable.a(42663) & EmailUtil.MailtoLink(attachment.Email, Nothing) & StringTable.a(41857) & HtmlUtil.HtmlEncodeWithBreaks(attachment.Email, True) & StringTable.a(42932))
                Case eAttachmentType.Link_Web
                    prefix = String.Empty

                    If String.IsNullOrEmpty(attachment.Name) = False AndAlso attachment.Name.Trim <> "" Then
                        prefix = HtmlUtil.HtmlEncodeWithBreaks(attachment.Name, True) & StringTable.a(39131)
                    End If

                    writer.Write(prefix & StringTable.a(42663) & EmailUtil.ToHref(attachment.Url) & StringTable.a(41857) & HtmlUtil.HtmlEncodeWithBreaks(EmailUtil.ToDisplayUrl(attachment.Url), True) & StringTable.a(42932))
                ' Subtask attachments produce no text of their own in the list.
                Case eAttachmentType.Subtask
            End Select
        Next

        writer.WriteLine(StringTable.a(42759))
        writer.WriteLine(StringTable.a(41561))
    End Sub

    ''' <summary>
    ''' Builds one style rule per priority, keyed by its guid and using its colour. Three rules
    ''' follow for the expired, today and tomorrow due-date colours from settings, and the last of
    ''' these closes with a different fragment.
    ''' </summary>
    Private Function BuildPriorityStyles() As String
        Dim styles As New StringBuilder

        For Each priority As PriorityInfo In DataModels.ModelPriorities.a(Nothing)
            styles.Append(StringTable.a(42699) & priority.Guid.ToString & StringTable.a(42748) & ColorUtil.a(priority.Color) & StringTable.a(42732))
        Next

        styles.Append(StringTable.a(42726) & ColorUtil.a(AppContext.Settings.z.cc.DueDateExpiredColor) & StringTable.a(42732))
        styles.Append(StringTable.a(43264) & ColorUtil.a(AppContext.Settings.z.cc.DueDateTodayColor) & StringTable.a(42732))
        styles.Append(StringTable.a(43296) & ColorUtil.a(AppContext.Settings.z.cc.DueDateTomorrowColor) & StringTable.a(43331))

        Return styles.ToString
    End Function

    ''' <summary>
    ''' Writes a fixed opening fragment, then one rule per task type keyed by guid with its colour.
    ''' </summary>
    Private Function BuildTypeStyles() As String
        Dim styles As New StringBuilder
        styles.Append(StringTable.a(43386))

        For Each taskType As TypeInfo In DataModels.ModelTypes.a(Nothing)
            styles.Append(StringTable.a(43448) & taskType.Guid.ToString & StringTable.a(42748) & ColorUtil.a(taskType.Color) & StringTable.a(42732))
        Next

        Return styles.ToString
    End Function

    ''' <summary>
    ''' Uses the same pattern as BuildTypeStyles, this time over the contexts.
    ''' </summary>
    Private Function BuildContextStyles() As String
        Dim styles As New StringBuilder
        styles.Append(StringTable.a(43433))

        For Each context As ContextInfo In DataModels.ModelContexts.a(Nothing)
            styles.Append(StringTable.a(43489) & context.Guid.ToString & StringTable.a(42748) & ColorUtil.a(context.Color) & StringTable.a(42732))
        Next

        Return styles.ToString
    End Function

    ''' <summary>
    ''' Uses the same pattern again, over the statuses.
    ''' </summary>
    Private Function BuildStatusStyles() As String
        Dim styles As New StringBuilder
        styles.Append(StringTable.a(43029))

        For Each status As StatusInfo In DataModels.ModelStatuses.a(Nothing)
            styles.Append(StringTable.a(43087) & status.Guid.ToString & StringTable.a(42748) & ColorUtil.a(status.Color) & StringTable.a(42732))
        Next

        Return styles.ToString
    End Function

    ''' <summary>
    ''' Uses the same pattern over the contacts, but with a separate fragment between the guid and
    ''' the colour.
    ''' </summary>
    Private Function BuildContactStyles() As String
        Dim styles As New StringBuilder
        styles.Append(StringTable.a(43122))

        For Each contact As ContactInfo In DataModels.ModelContacts.a(Nothing)
            styles.Append(StringTable.a(43155) & contact.Guid.ToString & StringTable.a(43151) & ColorUtil.a(contact.Color) & StringTable.a(42732))
        Next

        Return styles.ToString
    End Function

    ''' <summary>
    ''' Large and VeryLarge share one resource string. Any size not listed returns an empty string.
    ''' </summary>
    Private Function GetCheckmarkText(size As eExportTextSizes) As String

        Select Case size
            Case eExportTextSizes.ExtraLarge : Return My.Resources.strHTMLExport_CheckmarkExtraLarge
            Case eExportTextSizes.VeryLarge, eExportTextSizes.Large : Return My.Resources.strHTMLExport_CheckmarkLargeAndVeryLarge
            Case eExportTextSizes.Medium : Return My.Resources.strHTMLExport_CheckmarkMedium
            Case eExportTextSizes.Small : Return My.Resources.strHTMLExport_CheckmarkSmall
            Case eExportTextSizes.VerySmall : Return My.Resources.strHTMLExport_CheckmarkVerySmall
        End Select

        Return ""
    End Function

#End Region 'Group First
#End Region 'Create Documentation methods
End Class
