' Writes task data to files in two formats. WriteGroups turns a prepared ExportData into delimited
' rows (one header row, one row per memo group and one row per task node) through WriteCell.
' ExportToFile walks every to-do list in the tree and writes a nested, indented document of lists
' and their tasks through WriteLine. CreateGroup, FilterByGuid, FilterByDateRange and
' AddGroupIfNotEmpty build ExportGroup objects whose list d holds the matched tasks; both filters
' return Nothing when nothing matches, and AddGroupIfNotEmpty skips a Nothing group. WriteGroups
' uses a local writer, while ExportToFile keeps its writer in _outputWriter so WriteLine can reach
' it.
Partial Friend NotInheritable Class TaskColumnFormatter
    Inherits ColumnFormatterBase(Of TaskItem2)

#Region "Members"

    ' report file output stream
    Private _outputWriter As System.IO.StreamWriter
#End Region

#Region "Generation"

    ''' <summary>
    ''' Writes the header row and then every group in data.a in order, opening options.ad as a new
    ''' text file, and returns True once the writer is closed. Before anything is written, the
    ''' presence of any memo group switches options.t on in the caller's options object, so the
    ''' notes column then appears in the header and in every row.
    ''' </summary>
    Private Function WriteGroups(
        ByVal options As ExportOptions,
        ByVal data As ExportData) As Boolean


        ' Create the file we will export to
        Dim writer As System.IO.StreamWriter = System.IO.File.CreateText(options.ad)

        ' Determine if we have any memos to print
        Dim hasMemos As Boolean = False
        ' The scan stops at the first memo group, because one is enough to force the notes column.
        For index As Integer = 0 To data.a.Count - 1
            Dim group As ExportGroup = data.a(index)
            If group.a = eGroupType.Memo Then
                hasMemos = True
                Exit For
            End If
        Next
        If hasMemos Then
            options.t = True
        End If


        ' Print the header
        If options.i <> Tellenia.ePrint_Step3_GroupBy.None Then
            ' The group column header is written only when a grouping is chosen; each group row
            ' later writes its title in that same leading cell under the same condition, so
            ' headers and cells stay aligned.
            WriteCell(writer, StringTable.a(43194))
        End If

        ' Print the column cell headers
        Dim firstColumn As Boolean = True
        For columnIndex As Integer = 0 To options.h.Count() - 1
            ' The checkbox header goes in front of the first column header only, and only while
            ' the loop runs, so an empty options.h writes no checkbox header.
            If firstColumn And options.u Then
                WriteCell(writer, StringTable.a(11091))
                firstColumn = False
            End If
            ' A column header closes the row only when it is the last column and options.t is off.
            ' Once memos have forced options.t on, a column header never closes the row and the
            ' notes header does.
            Dim isLast As Boolean = If(options.t OrElse columnIndex <> options.h.Count() - 1, False, True)
            WriteCell(writer, HtmlUtil.EscapeCsvCell(DataModels.ModelColumns.d(options.h.ElementAtOrDefault(columnIndex)).DisplayName, isLast))
        Next

        ' The notes header closes the row unless an attachments header follows it; the attachments
        ' header always closes the row.
        If options.t Then
            ' Notes
            WriteCell(writer, StringTable.a(8391), Not options.x)
        End If
        If options.x Then
            ' Attachments
            WriteCell(writer, StringTable.a(12174), True)
        End If

        writer.WriteLine()

        ' Print each group
        For groupIndex As Integer = 0 To data.a.Count - 1
            Dim currentGroup As ExportGroup = data.a(groupIndex)
            ' A memo group becomes a single row: the title and checkbox cells, then the memo's
            ' display name under the Name column and empty cells under every other column.
            If currentGroup.a = eGroupType.Memo Then
                ' Group is a memo
                Dim memoItem As TreeItem = DataModels.ModelTree.GetById(currentGroup.e)

                ' Memo group header
                If options.i <> Tellenia.ePrint_Step3_GroupBy.None Then
                    WriteCell(writer, HtmlUtil.EscapeCsvCell(currentGroup.c, False))
                End If

                ' Print the checkbox header
                If options.u Then
                    WriteCell(writer, StringTable.a(52852))
                End If

                Dim columnIndex As Integer = 0
                For Each column As TaskColumns.eColumns In options.h
                    columnIndex += 1

                    ' Print the text of the memo
                    Dim cellText As String = If(column = TaskColumns.eColumns.Name, HtmlUtil.EscapeCsvCell(DataModels.ModelTree.GetById(currentGroup.e).DisplayName, False), String.Empty)
                    WriteCell(writer, HtmlUtil.EscapeCsvCell(cellText, False))

                    ' The note and attachment cells are appended only after the last configured
                    ' column, matching the order of the header row.
                    If columnIndex = options.h.Count() Then
                        If currentGroup.a = eGroupType.Memo Then
                            ' Add the note to the last column
                            Dim memoText As String = If(memoItem.Memo.IsComplete, memoItem.Memo.Text, String.Empty)
                            ' The memo text is used only when the memo reports IsComplete;
                            ' otherwise an empty note cell keeps the column count intact.
                            WriteCell(writer, HtmlUtil.EscapeCsvCell(memoText, False), Not options.x)
                        End If

                        If options.x AndAlso currentGroup.a = eGroupType.Memo Then
                            ' Attachments
                            WriteCell(writer, HtmlUtil.EscapeCsvCell(BuildAttachmentText(currentGroup.e, AttachmentKind.b), False), True)
                        End If
                    End If

                Next

                writer.WriteLine()

            ElseIf currentGroup.a = eGroupType.Tasks Then

                ' Add each task in the group
                For Each node As az In data.b.g(currentGroup.d)
                    Dim taskItem As TaskItem2 = node.Task

                    ' Task group header
                    If options.i <> Tellenia.ePrint_Step3_GroupBy.None Then
                        WriteCell(writer, HtmlUtil.EscapeCsvCell(currentGroup.c, False))
                    End If

                    ' Print the checkbox column
                    If options.u Then
                        ' Done tasks get StringTable.a(43196) in the checkbox cell and open tasks
                        ' get StringTable.a(52852), the same string the memo rows use for this
                        ' cell.
                        If taskItem.Done = True Then
                            WriteCell(writer, StringTable.a(43196), False)
                        Else
                            WriteCell(writer, StringTable.a(52852), False)
                        End If
                    End If

                    Dim cellIndex As Integer = 0

                    For Each column As TaskColumns.eColumns In options.h
                        Dim text As String
                        cellIndex += 1

                        ' Each cell's text comes from field a of the value ColumnRenderer.au
                        ' returns for this column and task.
                        Dim columnValue As ColumnValue = ColumnRenderer.au(column, taskItem, Nothing)
                        text = columnValue.a

                        ' Prefix the task index to the group column only
                        If cellIndex = 1 AndAlso currentGroup.f Then
                            text = node.Address.a(1) & StringTable.a(39131) & text
                        End If

                        ' Indent the task name
                        If column = TaskColumns.eColumns.Name AndAlso node.Depth > 0 Then
                            Dim indent As String = ""
                            For depthIndex As Integer = 0 To node.Depth
                                indent &= StringTable.a(43186)
                            Next
                            indent &= StringTable.a(43190)
                            text = indent & text
                        End If

                        ' Determine if this is the last cell
                        If cellIndex <> options.h.Count() Then
                            ' We are not at the last cell in the list
                            WriteCell(writer, HtmlUtil.EscapeCsvCell(text, False))
                        Else
                            ' Last cell

                            ' Do notes or attachments follow the last cell?
                            If options.t Or options.x Then
                                ' When notes or attachments follow, the last column cell is
                                ' written as a non-final cell and whichever extra cell comes last
                                ' closes the row.
                                WriteCell(writer, HtmlUtil.EscapeCsvCell(text, False))

                                ' Print the note text
                                If options.t Then
                                    Dim noteText As String = String.Empty
                                    If taskItem.Note.IsComplete Then
                                        ' Note text is trimmed so surrounding whitespace and line
                                        ' breaks do not spill into the cell.
                                        noteText = taskItem.Note.Text.Trim()
                                    End If

                                    ' The note cell closes the row only when no attachments cell
                                    ' follows.
                                    WriteCell(writer, HtmlUtil.EscapeCsvCell(noteText, True), Not options.x)
                                End If

                                If options.x Then
                                    WriteCell(writer, HtmlUtil.EscapeCsvCell(BuildAttachmentText(taskItem.Guid, AttachmentKind.a), True), True)
                                End If
                            Else
                                WriteCell(writer, HtmlUtil.EscapeCsvCell(text, False), True)

                            End If
                        End If

                    Next

                    writer.WriteLine()
                    ' Next task
                Next
            End If


        Next

        ' Closing the writer flushes the buffered rows to the file.
        writer.Close()

        Return True

    End Function

    ''' <summary>
    ''' Joins the displayed names of the attachments stored for ownerId and kind into one string,
    ''' returning an empty string for a missing id or when CollectionHelper.o reports true for the
    ''' fetched list.
    ''' </summary>
    Private Function BuildAttachmentText(ByVal ownerId As System.Nullable(Of Guid),
                                         ByVal kind As AttachmentKind) As String


        If ownerId.HasValue = False Then
            Return String.Empty
        End If

        Dim attachments As IList(Of Attachment3) = DataModels.ModelAttachments.Store.u(New AttachmentSet(ownerId, kind))


        If (CollectionHelper.o(attachments)) Then
            Return String.Empty
        End If

        Dim result As String = String.Empty

        ' The separator StringTable.a(53588) is added only once result is non-empty, so a file
        ' "a.txt" followed by a web link "u" gives "a.txt" + separator + "u". An entry whose text
        ' is empty adds nothing, so the next entry gets no leading separator. Attachment types
        ' outside the four cases are skipped.
        For Each attachment As Attachment3 In attachments
            Dim text As String = ""
            Select Case attachment.Type
                Case Tellenia.eAttachmentType.File,
                     Tellenia.eAttachmentType.Image
                    ' The short file name is preferred; the full path is used only when the short
                    ' name is empty.
                    Dim shortName As String = attachment.ShortFileName

                    If (Not String.IsNullOrEmpty(shortName)) Then
                        text = shortName
                    Else
                        text = attachment.FilePath
                    End If

                    If (Not String.IsNullOrEmpty(result)) Then
                        result &= StringTable.a(53588)
                    End If

                    result &= text
                Case Tellenia.eAttachmentType.Folder
                    ' Path.GetFileName returns the last segment of the folder path, but returns an
                    ' empty string when the path ends in a separator, so "C:\Docs" gives "Docs"
                    ' while "C:\Docs\" falls back to the full path.
                    Dim folderName As String = IO.Path.GetFileName(attachment.FolderPath)

                    If (Not String.IsNullOrEmpty(folderName)) Then
                        text = folderName
                    Else
                        text = attachment.FolderPath
                    End If

                    If (Not String.IsNullOrEmpty(result)) Then
                        result &= StringTable.a(53588)
                    End If

                    result &= text
                Case Tellenia.eAttachmentType.Email
                    If (Not String.IsNullOrEmpty(result)) Then
                        result &= StringTable.a(53588)
                    End If

                    result &= attachment.Email
                Case Tellenia.eAttachmentType.Web
                    If (Not String.IsNullOrEmpty(result)) Then
                        result &= StringTable.a(53588)
                    End If

                    result &= attachment.Url

            End Select

        Next

        Return result

    End Function

    ''' <summary>
    ''' Wraps text between StringTable.a(13964) and a closing string. A non-final cell closes with
    ''' StringTable.a(43189); the last cell of a row closes with the same string that opens every
    ''' cell. The caller ends the row with WriteLine.
    ''' </summary>
    Private Sub WriteCell(ByVal writer As System.IO.StreamWriter,
                          ByVal text As String,
                          Optional ByVal isLast As Boolean = False)

        If isLast = False Then
            writer.Write(StringTable.a(13964) & text & StringTable.a(43189))
        Else
            writer.Write(StringTable.a(13964) & text & StringTable.a(13964))
        End If
    End Sub

    ''' <summary>
    ''' Returns a group of type None with an empty, non-Nothing task list, so the filters can add to
    ''' d immediately. When a name is given, it becomes both b and c.
    ''' </summary>
    Private Function CreateGroup(Optional ByVal groupName As String = Nothing) As ExportGroup
        Dim group As New ExportGroup With {
            .a = eGroupType.None,
            .d = New List(Of TaskItem2)
        }

        If groupName IsNot Nothing Then
            group.b = groupName
            group.c = groupName
        End If

        Return group
    End Function

    ''' <summary>
    ''' The While loop runs at most once and serves as a guard: a Nothing group, a Nothing list or
    ''' an empty list is not added to data.a.
    ''' </summary>
    Private Sub AddGroupIfNotEmpty(ByRef data As ExportData,
                                   ByRef group As ExportGroup)

        While group IsNot Nothing
            If group.d IsNot Nothing AndAlso group.d.Count > 0 Then
                data.a.Add(group)
            End If

            Exit While
        End While


    End Sub

    ''' <summary>
    ''' Counts from midnight of the current day, so days = -1 gives midnight yesterday and 0 gives
    ''' midnight today.
    ''' </summary>
    Private Function AddDaysToToday(ByVal days As Integer) As Date
        Dim result As DateTime = DateAdd(DateInterval.Day,
                               days,
                               Now.Date).Date

        Return result
    End Function

    ''' <summary>
    ''' Collects the tasks whose selector value equals value, comparing as Nullable(Of Guid).
    ''' Passing Nothing therefore matches the tasks whose selector returns Nothing. Returns Nothing
    ''' when no task matches.
    ''' </summary>
    Private Function FilterByGuid(ByVal selector As Func(Of TaskItem2, System.Nullable(Of Guid)),
                                  ByVal value As System.Nullable(Of Guid),
                                  ByVal tasks As List(Of TaskItem2),
                                  ByVal groupName As String,
                                  ByVal groupTitle As String,
                                  Optional ByVal encodeName As Boolean = True,
                                  Optional ByVal prefixIndex As Boolean = False) As ExportGroup
        Dim group As ExportGroup = CreateGroup()

        With group
            ' Only the name b is HTML-encoded, and only when encodeName is set; the title c is
            ' stored as given.
            If (encodeName) Then
                .b = HtmlUtil.HtmlEncodeWithBreaks(groupName, True)
            Else
                .b = groupName
            End If

            .c = groupTitle

            For Each item As TaskItem2 In tasks
                Dim itemValue As System.Nullable(Of Guid) = selector(item)
                If itemValue.Equals(value) Then
                    .d.Add(item)
                End If

            Next
            .f = prefixIndex
        End With

        If group.d.Count > 0 Then
            Return group
        End If

        Return Nothing

    End Function


    ''' <summary>
    ''' Collects the tasks whose selected date lies in the range, comparing only the date parts with
    ''' inclusive bounds, so a time late in the day on toDate still matches. Returns Nothing when no
    ''' task matches.
    ''' </summary>
    Private Function FilterByDateRange(ByVal selector As Func(Of TaskItem2, System.Nullable(Of Date)),
                                       ByVal fromDate As System.Nullable(Of Date),
                                       ByVal toDate As System.Nullable(Of Date),
                                       ByVal tasks As List(Of TaskItem2),
                                       ByVal groupName As String,
                                       ByVal groupTitle As String) As ExportGroup

        Dim group As ExportGroup = CreateGroup()

        With group
            .b = groupName
            .c = groupTitle

            ' With no bounds at all, the group holds only the tasks whose selector returns
            ' Nothing. In the three bounded cases, tasks without a date are always left out.
            If fromDate Is Nothing And toDate Is Nothing Then
                For Each item As TaskItem2 In tasks
                    Dim itemDate As System.Nullable(Of Date) = selector(item)
                    If itemDate Is Nothing Then
                        .d.Add(item)
                    End If
                Next

            ElseIf fromDate Is Nothing And toDate IsNot Nothing Then
                For Each item As TaskItem2 In tasks
                    Dim itemDate As System.Nullable(Of Date) = selector(item)
                    If itemDate IsNot Nothing Then
                        Dim value As Date = itemDate.Value
                        If CType(value.Date, DateTime) <= CType(toDate.Value.Date, DateTime) Then
                            .d.Add(item)
                        End If
                    End If
                Next

            ElseIf fromDate IsNot Nothing And toDate Is Nothing Then
                For Each item As TaskItem2 In tasks
                    Dim itemDate As System.Nullable(Of Date) = selector(item)
                    If itemDate IsNot Nothing Then
                        Dim value As Date = itemDate.Value
                        If CType(value.Date, DateTime) >= CType(fromDate.Value.Date, DateTime) Then
                            .d.Add(item)
                        End If
                    End If
                Next
            Else
                For Each item As TaskItem2 In tasks
                    Dim itemDate As System.Nullable(Of Date) = selector(item)
                    If itemDate IsNot Nothing Then
                        Dim value As Date = itemDate.Value

                        If CType(value.Date, DateTime) >= CType(fromDate.Value.Date, DateTime) _
                           AndAlso CType(itemDate.Value.Date, DateTime) <= CType(toDate.Value.Date, DateTime) Then
                            .d.Add(item)
                        End If
                    End If
                Next
            End If
        End With

        If group.d.Count > 0 Then
            Return group
        End If

        Return Nothing

    End Function

#End Region

#Region "Manager"

    ''' <summary>
    ''' Writes every to-do list and its tasks as indented lines, while a wait form is shown over
    ''' owner. Returns True only after the whole file is written and closed. ListRefresher.a(False)
    ''' runs first, and the Finally block calls ListRefresher.c on every exit, including the early
    ''' False return.
    ''' </summary>
    Public Function ExportToFile(ByVal fileName As String,
                                 ByVal owner As System.Windows.Forms.Form) As Boolean

        Dim succeeded = False

        ListRefresher.a(False)

        Try
        Using waitForm As ArchiveWaitForm = New ArchiveWaitForm

            waitForm.c(ArchiveWaitForm.eWaitTypes.GeneratingExport, owner)

            ' WriteLine writes through this field, so it must be assigned before the first
            ' WriteLine call below.
            Me._outputWriter = System.IO.File.CreateText(fileName)


            ' With no to-do lists, the just-created file is closed empty and False is returned,
            ' after the cursor is reset.
            If DataModels.ModelTree.ToDoListIds().Count = 0 Then
                Me._outputWriter.Close()
                Cursor.Current = Cursors.Default
                Return False
            End If

            ' The four opening lines sit at indent levels 0, 0, 1 and 1; the two closing lines at
            ' the end use levels 1 and 0.
            WriteLine(StringTable.a(44122), 0)
            WriteLine(StringTable.a(44157), 0)
            WriteLine(StringTable.a(44138), 1)
            WriteLine(StringTable.a(44168), 1)

            ' Create the value converters
            Dim resolver As New ColumnResolver
            Dim durationFormatter As New bwi With {
                .MinimumUnit = Tellenia.Utils.TimeSpanUnit.Minute,
                .MaximumUnit = Tellenia.Utils.TimeSpanUnit.Day
            }

            For Each listId As Guid In DataModels.ModelTree.ToDoListIds()

                ' Each list opens at level 2 with its own id and its parent's id, each passed
                ' through resolver.c with the tree table name, plus its icon id. Its name follows
                ' at level 3, and its tasks sit at levels 4 and 5 inside it.
                WriteLine(StringTable.a(44160) & resolver.c(listId, DataModels.ModelTree.DbTable.Name) & StringTable.a(44223) & resolver.c(DataModels.ModelTree.GetById(listId).ParentGuid, DataModels.ModelTree.DbTable.Name) & StringTable.a(44202) & DataModels.ModelTree.GetById(listId).IconId & StringTable.a(41857), 2)
                WriteLine(StringTable.a(53360) & HtmlUtil.g(DataModels.ModelTree.GetById(listId).DisplayName) & StringTable.a(53352), 3)
                WriteLine(StringTable.a(44195), 3)

                For Each taskItem As TaskItem2 In DataModels.ModelTasks.TasksInTreeOrder(listId, Nothing, Nothing, Nothing, True, True)

                    ' Type and context are optional, so they are looked up only when set. Any
                    ' lookup that yields Nothing writes an empty name, because HtmlUtil.g encodes
                    ' Nothing as an empty string.
                    Dim taskType As TypeInfo = If(taskItem.TypeGuid Is Nothing, Nothing, DataModels.ModelTypes.GetById(taskItem.TypeGuid.Value))
                    ' Priority and status are looked up without a Nothing check on the id. A
                    ' lookup that returns Nothing still writes an empty name through the If guards
                    ' below.
                    Dim priority As PriorityInfo = DataModels.ModelPriorities.GetById(taskItem.PriorityGuid)
                    Dim status As StatusInfo = DataModels.ModelStatuses.GetById(taskItem.StatusGuid)
                    Dim context As ContextInfo = If(taskItem.ContextGuid Is Nothing, Nothing, DataModels.ModelContexts.GetById(taskItem.ContextGuid.Value))
                    Dim contacts As QueryResult(Of ContactInfo) = DataModels.ModelTasksContacts.a(taskItem.Guid)


                    WriteLine(StringTable.a(44251) & resolver.c(taskItem.Guid, DataModels.ModelTasks.DbTable.Name) & StringTable.a(41857), 4)
                    WriteLine(StringTable.a(44246) & HtmlUtil.HtmlEncodeWithBreaks(taskItem.Name, True) & StringTable.a(44236), 5)
                    WriteLine(StringTable.a(44283) & resolver.c(taskItem.TypeGuid, DataModels.ModelTypes.DbTable.Name) & StringTable.a(41857) & HtmlUtil.g(If(taskType Is Nothing, Nothing, taskType.Name)) & StringTable.a(44278), 5)
                    WriteLine(StringTable.a(44270) & resolver.c(taskItem.PriorityGuid, DataModels.ModelPriorities.DbTable.Name) & StringTable.a(41857) & HtmlUtil.g(If(priority Is Nothing, Nothing, priority.Name)) & StringTable.a(44825), 5)
                    WriteLine(StringTable.a(44821) & resolver.c(taskItem.ContextGuid, DataModels.ModelContexts.DbTable.Name) & StringTable.a(41857) & HtmlUtil.g(If(context Is Nothing, Nothing, context.Name)) & StringTable.a(44807), 5)

                    ' With no contacts, ModelContacts.EmptyName is written as is. Otherwise only
                    ' the first contact is written, with its id and its encoded name.
                    If contacts.IsEmpty Then
                        WriteLine(StringTable.a(44850) & DataModels.ModelContacts.EmptyName & StringTable.a(44838), 5)
                    Else
                        Dim contact As ContactInfo = contacts.First()

                        WriteLine(StringTable.a(44880) & resolver.c(contact.Guid, DataModels.ModelContacts.DbTable.Name) & StringTable.a(41857) & HtmlUtil.g(contact.Name) & StringTable.a(44838), 5)
                    End If

                    WriteLine(StringTable.a(44865) & taskItem.PercentDone & StringTable.a(44915), 5)
                    WriteLine(StringTable.a(44898) & resolver.c(taskItem.StatusGuid, DataModels.ModelStatuses.DbTable.Name) & StringTable.a(41857) & HtmlUtil.g(If(status Is Nothing, Nothing, status.Name)) & StringTable.a(44959), 5)


                    Dim spent As TimeSpan = taskItem.TimeSpent
                    ' Days, Hours and Minutes are the TimeSpan components, not totals, so 1 day 2
                    ' hours 30 minutes writes 1, 2 and 30 before the formatted duration.
                    WriteLine(StringTable.a(44949) & spent.Days & StringTable.a(44987) & spent.Hours & StringTable.a(44977) & spent.Minutes & StringTable.a(41857) & durationFormatter.f(durationFormatter.h(spent)) & StringTable.a(44973), 5)
                    Dim estimate As TimeSpan = taskItem.TimeEstimate
                    WriteLine(StringTable.a(45022) & estimate.Days & StringTable.a(44987) & estimate.Hours & StringTable.a(44977) & estimate.Minutes & StringTable.a(41857) & durationFormatter.f(durationFormatter.h(estimate)) & StringTable.a(44995), 5)

                    Dim noteText As String = String.Empty
                    ' The note is rendered only when it reports IsComplete; otherwise an empty
                    ' note element is still written.
                    If taskItem.Note.IsComplete Then
                        noteText = MemoRenderer.a(taskItem.Note.Data, False)
                    End If

                    WriteLine(StringTable.a(45043) & HtmlUtil.g(noteText) & StringTable.a(45035), 5)

                    ' Due, start and completion dates each write either the formatted date or a
                    ' separate fixed line when the date is Nothing, so every task carries all
                    ' three elements.
                    If taskItem.DueDate IsNot Nothing Then
                        WriteLine(StringTable.a(45024) & FormatDate(taskItem.DueDate.Value) & StringTable.a(44554), 5)
                    Else
                        WriteLine(StringTable.a(44545), 5)

                    End If

                    If taskItem.StartDate IsNot Nothing Then
                        WriteLine(StringTable.a(44582) & FormatDate(taskItem.StartDate.Value) & StringTable.a(44622), 5)
                    Else
                        WriteLine(StringTable.a(44667), 5)

                    End If

                    If taskItem.CompletionDate IsNot Nothing Then
                        WriteLine(StringTable.a(44700) & FormatDate(taskItem.CompletionDate.Value) & StringTable.a(44729), 5)
                    Else
                        WriteLine(StringTable.a(44719), 5)

                    End If

                    WriteLine(StringTable.a(44798) & FormatDate(taskItem.CreationDate) & StringTable.a(44777), 5)
                    ' The change date is the only value that also carries a time of day, written
                    ' after the date and StringTable.a(52852).
                    WriteLine(StringTable.a(45337) & FormatDate(taskItem.ChangeDate) & StringTable.a(52852) & FormatTimeOfDay(taskItem.ChangeDate) & StringTable.a(45322), 5)

                    WriteLine(StringTable.a(45316) & DoneText(taskItem.Done) & StringTable.a(45375), 5)
                    WriteLine(StringTable.a(45367), 4)

                Next

                WriteLine(StringTable.a(45359), 3)
                WriteLine(StringTable.a(45348), 2)

            Next

            ' Print the footer
            WriteLine(StringTable.a(45404), 1)
            WriteLine(StringTable.a(45397), 0)

            ' The file is closed before the wait form, and succeeded is set only after both steps.
            ' An exception leaves the method after the Finally block and never reaches the Return
            ' below.
            _outputWriter.Close()

            waitForm.Close()

            succeeded = True

        End Using
        Finally
            ListRefresher.c()
        End Try

        Return succeeded

    End Function

    ''' <summary>
    ''' Maps True to 1 and False to 0.
    ''' </summary>
    Private Function BoolToInt(ByVal value As Boolean) As Integer
        If value Then
            Return 1
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Picks StringTable.a(45379) for a done task and StringTable.a(45380) otherwise.
    ''' </summary>
    Private Function DoneText(ByVal done As Boolean) As String
        If done = True Then
            Return StringTable.a(45379)
        End If

        Return StringTable.a(45380)
    End Function

    ''' <summary>
    ''' Writes one line through _outputWriter, prefixed with one copy of StringTable.a(53532) per
    ''' indent level, so level 3 gives three copies. Level 0 or below gives no prefix, because the
    ''' loop does not run and a Nothing prefix concatenates as an empty string. The call does
    ''' nothing while the field is Nothing.
    ''' </summary>
    Private Sub WriteLine(ByVal text As String,
                          Optional ByVal indentLevel As Integer = 1)

        If _outputWriter Is Nothing Then
            Return
        End If

        Dim prefix As String = Nothing

        For level As Integer = 1 To indentLevel
            prefix &= StringTable.a(53532)

        Next

        _outputWriter.WriteLine(prefix & StripLineBreaks(text))

    End Sub

    ''' <summary>
    ''' Removes every occurrence of the character CharCodes.b(25) returns, so the text passed to
    ''' WriteLine stays on one output line.
    ''' </summary>
    Private Function StripLineBreaks(ByVal text As String) As String

        Dim result As String = Replace(text,
                                       CharCodes.b(25),
                                       Nothing)

        Return result

    End Function

    ''' <summary>
    ''' Builds year, month and day in that order, each formatted with its own format string and
    ''' joined by StringTable.a(14296); the time part of value is ignored.
    ''' </summary>
    Private Function FormatDate(ByVal value As Date) As String

        Return Format(value.Year, StringTable.a(34503)) &
               StringTable.a(14296) &
               Format(value.Month, StringTable.a(58029)) &
               StringTable.a(14296) &
               Format(value.Day, StringTable.a(58029))

    End Function


#End Region


End Class
