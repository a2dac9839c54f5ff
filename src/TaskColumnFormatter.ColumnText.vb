' Turns a task into text, either for one named column or as a summary of all listed columns, and
' prompts for e-mail account setup. ColumnText lowercases the requested name and maps each group
' of labels to one value: the done state, category or completion text supplied by the caller, note
' text with attachments, an optional permalink for the name, or the .a of ColumnRenderer.au for a
' TaskColumns.eColumns member. Its first label group delegates to BuildColumnsSummary without
' forcing recurrence. Both methods turn the name into a permalink only when the caller asks,
' FeatureManager.bo() is true and ModelTasks.CanLinkTo accepts the task's Guid. PromptEmailSetup
' is separate and reports whether a non-blank server setting exists once it finishes.
Partial Friend NotInheritable Class TaskColumnFormatter
    Inherits ColumnFormatterBase(Of TaskItem2)

    Private Function ColumnText(ByVal task As TaskItem2, ByVal columnName As String, ByVal categoryText As String, ByVal completeText As String, ByVal usePermalink As Boolean) As String
        ' The name is lowercased with the invariant culture before matching, so only lowercase
        ' case labels can ever match; several labels in one Case all lead to the same value.
        Select Case columnName.ToLowerInvariant
            Case StringTable.a(39162), StringTable.a(39159), StringTable.a(39151)
                Return BuildColumnsSummary(task, False, usePermalink)
            Case StringTable.a(2448), StringTable.a(39707), StringTable.a(39698), StringTable.a(39690), StringTable.a(39683)
                ' The done state yields the group's first label string when Done is true and a
                ' different table string otherwise.
                If task.Done Then
                    Return StringTable.a(2448)
                Else
                    Return StringTable.a(39739)
                End If
            Case StringTable.a(39728), StringTable.a(39720), StringTable.a(39718), StringTable.a(39773), StringTable.a(39753)
                If task.Done Then
                    Return StringTable.a(39728)
                Else
                    Return StringTable.a(39748)
                End If
            Case StringTable.a(39794), StringTable.a(39789), StringTable.a(39835), StringTable.a(39829), StringTable.a(39816), StringTable.a(36284), StringTable.a(39813)
                ' Category and completion text are worked out by the caller and returned unchanged
                ' here.
                Return categoryText
            Case StringTable.a(39857), StringTable.a(39848), StringTable.a(39843), StringTable.a(39899), StringTable.a(39895), StringTable.a(39880), StringTable.a(39878), StringTable.a(39935)
                Return completeText

            Case StringTable.a(39925), StringTable.a(13840)
                Return ColumnRenderer.au(TaskColumns.eColumns.AssignedTo, task, Nothing).a
            Case StringTable.a(39905), StringTable.a(39453), StringTable.a(39432), StringTable.a(39424), StringTable.a(39485), StringTable.a(39465), StringTable.a(39460)
                Return ColumnRenderer.au(TaskColumns.eColumns.ChangeDate, task, Nothing).a
            Case StringTable.a(39506), StringTable.a(13241), StringTable.a(39490), StringTable.a(39544), StringTable.a(39541), StringTable.a(39521), StringTable.a(39568)
                Return ColumnRenderer.au(TaskColumns.eColumns.CompletionDate, task, Nothing).a
            Case StringTable.a(13839)
                Return ColumnRenderer.au(TaskColumns.eColumns.Context, task, Nothing).a
            Case StringTable.a(39554), StringTable.a(14466), StringTable.a(39612), StringTable.a(39604), StringTable.a(39585), StringTable.a(39645), StringTable.a(39624)
                Return ColumnRenderer.au(TaskColumns.eColumns.CreationDate, task, Nothing).a
            Case StringTable.a(39622), StringTable.a(13185), StringTable.a(39679), StringTable.a(39667)
                Return ColumnRenderer.au(TaskColumns.eColumns.DueDate, task, Nothing).a

            Case StringTable.a(39668), StringTable.a(39662), StringTable.a(39653), StringTable.a(1496), StringTable.a(40211), StringTable.a(40200)
                ' The table string is the default result, kept when there is no usable note.
                Dim buf As String = StringTable.a(39045)
                ' Note text replaces the default only when the note is both complete and has data.
                If task.Note.IsComplete AndAlso task.Note.HasData Then buf = task.Note.Text
                If DataModels.ModelAttachments.HasAttachments(task.Guid) Then
                    Dim addr As String = DescribeAttachments(task)
                    ' An empty attachment description adds nothing, so no separator is appended
                    ' without text after it.
                    If addr <> String.Empty Then
                        buf = buf & StringTable.a(60086) & addr
                    End If
                End If
                Return buf
            Case StringTable.a(40198), StringTable.a(13176), StringTable.a(40252), StringTable.a(730)
                ' A permalink needs all three conditions; if either the feature check or CanLinkTo
                ' fails, the plain Name value is returned, as it is when no permalink is
                ' requested.
                If usePermalink Then
                    If Not AppServices.FeatureManager.bo() OrElse Not DataModels.ModelTasks.CanLinkTo(task.Guid) Then
                        Return ColumnRenderer.au(TaskColumns.eColumns.Name, task, Nothing).a
                    Else : Return StringTable.a(17743) & GuidFormatter.a(task.Guid)
                    End If
                Else : Return ColumnRenderer.au(TaskColumns.eColumns.Name, task, Nothing).a
                End If
            Case StringTable.a(40245), StringTable.a(14559), StringTable.a(40230), StringTable.a(40286), StringTable.a(40279), StringTable.a(40257)
                Return ColumnRenderer.au(TaskColumns.eColumns.PercentDone, task, Nothing).a
            Case StringTable.a(13192), StringTable.a(40306), StringTable.a(40300)
                Return ColumnRenderer.au(TaskColumns.eColumns.Priority, task, Nothing).a
            Case StringTable.a(12932), StringTable.a(40345), StringTable.a(40343), StringTable.a(40323), StringTable.a(40382), StringTable.a(40366), StringTable.a(40409), StringTable.a(40406), StringTable.a(40398), StringTable.a(40388)
                Return ColumnRenderer.au(TaskColumns.eColumns.Recurrence, task, Nothing).a
            Case StringTable.a(13257)
                Return ColumnRenderer.au(TaskColumns.eColumns.Reminder, task, Nothing).a
            Case StringTable.a(40445), StringTable.a(14484), StringTable.a(13292), StringTable.a(40424), StringTable.a(39962), StringTable.a(39959), StringTable.a(39948)
                Return ColumnRenderer.au(TaskColumns.eColumns.StartDate, task, Nothing).a
            Case StringTable.a(13849), StringTable.a(39992), StringTable.a(39988), StringTable.a(39982), StringTable.a(39973), StringTable.a(40017), StringTable.a(40012), StringTable.a(40061), StringTable.a(40044), StringTable.a(40091)
                Return ColumnRenderer.au(TaskColumns.eColumns.Status, task, Nothing).a
            Case StringTable.a(40081), StringTable.a(14527), StringTable.a(40067)
                Return ColumnRenderer.au(TaskColumns.eColumns.TimeEstimate, task, Nothing).a
            Case StringTable.a(40120), StringTable.a(14502), StringTable.a(52474)
                Return ColumnRenderer.au(TaskColumns.eColumns.TimeLeft, task, Nothing).a
            Case StringTable.a(40118), StringTable.a(40109), StringTable.a(40152)
                Return ColumnRenderer.au(TaskColumns.eColumns.TimeSpent, task, Nothing).a
            Case StringTable.a(40146), StringTable.a(40139), StringTable.a(40134), StringTable.a(40189), StringTable.a(11759)
                Return ColumnRenderer.au(TaskColumns.eColumns.ToDoList, task, Nothing).a
            Case StringTable.a(40171), StringTable.a(40165), StringTable.a(40726), StringTable.a(40704), StringTable.a(40752), StringTable.a(40749), StringTable.a(40797), StringTable.a(40781), StringTable.a(40818), StringTable.a(40807)
                Return ColumnRenderer.au(TaskColumns.eColumns.ToDoListFullPath, task, Nothing).a
            Case StringTable.a(673), StringTable.a(40840), StringTable.a(40838)
                Return ColumnRenderer.au(TaskColumns.eColumns.Type, task, Nothing).a
            Case StringTable.a(7693)
                Return ColumnRenderer.au(TaskColumns.eColumns.ID, task, Nothing).a
            Case StringTable.a(40895), StringTable.a(40887)
                ' These labels give the same ID value as the single label above.
                Return ColumnRenderer.au(TaskColumns.eColumns.ID, task, Nothing).a
            Case Else
                ' Any unmatched name comes back wrapped between two table strings instead of
                ' raising an error, so unknown columns still show in the output.
                Return StringTable.a(1023) & columnName & StringTable.a(1021)

        End Select
    End Function

    ' Permalink, for drag/drop
    Public Function BuildColumnsSummary(ByVal task As TaskItem2, ByVal includeRecurrence As Boolean, ByVal usePermalink As Boolean) As String
        Dim Result As String = ""
        Dim HasRecurrence As Boolean = False
        ' Entries appear in the order ModelColumns.e() yields the columns.
        For Each col As TaskColumns In DataModels.ModelColumns.e()
            Select Case col.Type
                ' Flags and NotesPreview are never added to the summary.
                Case TaskColumns.eColumns.Flags, TaskColumns.eColumns.NotesPreview
                Case Else
                    Dim field As ColumnValue = ColumnRenderer.au(col.Type, task, Nothing)

                    ' A column is added when its value's f differs from ValueState.b; Name is
                    ' added whatever its state. Or evaluates both sides.
                    If (field.f <> ValueState.b) Or col.Type = TaskColumns.eColumns.Name Then
                        If col.Type = TaskColumns.eColumns.Name Then
                            ' The Name entry uses its own prefix and no display name, and may hold
                            ' the permalink instead of the rendered value.
                            Result = Result & StringTable.a(40878)
                            Result = Result _
                                & StringTable.a(39131) _
                                & If(usePermalink AndAlso AppServices.FeatureManager.bo() AndAlso DataModels.ModelTasks.CanLinkTo(task.Guid), StringTable.a(17743) & GuidFormatter.a(task.Guid), field.a) _
                                & StringTable.a(17743)
                        Else
                            Result = Result & StringTable.a(40865) & DataModels.ModelColumns.d(col.Type).DisplayName
                            ' HasRecurrence is set only when the Recurrence column is actually
                            ' added, so a Recurrence column filtered out by the f test above still
                            ' lets the block below append it.
                            If col.Type = TaskColumns.eColumns.Recurrence Then HasRecurrence = True
                            Result = Result & StringTable.a(39131) & field.a & StringTable.a(17743)
                        End If
                    End If

            End Select
        Next

        ' With includeRecurrence true and no Recurrence entry added, the recurrence value is
        ' appended after all other entries, in the same prefix, display name, separator and
        ' terminator format.
        If (includeRecurrence) And (HasRecurrence = False) Then
            Result = Result _
                & StringTable.a(40865) _
                & DataModels.ModelColumns.d(TaskColumns.eColumns.Recurrence).DisplayName _
                & StringTable.a(39131) _
                & ColumnRenderer.au(TaskColumns.eColumns.Recurrence, task, Nothing).a _
                & StringTable.a(17743)
        End If


        ' Every entry ends with the a(17743) terminator, so cutting that many characters strips
        ' only the last one: entries A+T and B+T become A+T+B. A result of three characters or
        ' fewer, including the empty string, is returned unchanged.
        If Result.Length <= 3 Then

        Else : Result = Left(Result, Result.Length - Len(StringTable.a(17743)))
        End If

        Return Result
    End Function

    ' Show config dialog, and return will be whether the process was completed successfully
    Public Function PromptEmailSetup(ByVal owner As Form, Optional ByVal duringRegistration As Boolean = False, _
                                           Optional ByVal beforeSending As Boolean = False) As Boolean
        ' Setup is skipped and True returned when a non-blank server is already set, unless this
        ' is a registration and the configured address fails EmailUtil.m.
        If AppContext.Settings.o.an.Server.Trim() = "" OrElse _
                (duringRegistration AndAlso EmailUtil.m(AppContext.Settings.o.am.EmailAddress) = False) Then

            Dim Message As String
            ' Registration takes priority over beforeSending when both flags are set.
            If duringRegistration = True Then
                Message = StringTable.a(40868)
            ElseIf beforeSending = True Then
                Message = StringTable.a(40531)
            Else
                Message = StringTable.a(40697)
            End If

            ' The dialog opens only if the answer equals the Yes result; any other answer falls
            ' through to False.
            If MessageBoxHelper.g(owner, Message, Tellenia.Stdlw.eMyMsgboxTypes.YesNo, Tellenia.Stdlw.eMyMsgboxIcons.DefaultIcon, Tellenia.eConfirmations.None, Nothing, False) = _
                    Tellenia.Stdlw.eMyMsgboxResults.Yes Then
                Using fad As New EmailAccountDialog
                    ' The group box caption is replaced only when prompting for registration or
                    ' before sending.
                    If beforeSending Or duringRegistration Then fad.gpFromNameAndEmail.Text = StringTable.a(41296)
                    fad.ShowDialog(owner)
                    ' OK alone is not enough: the server setting must also be non-blank
                    ' afterwards, so OK with a blank server returns False.
                    If (fad.DialogResult = Windows.Forms.DialogResult.OK) And _
                        (AppContext.Settings.o.an.Server.Trim() <> "") Then Return True
                End Using
            End If

        Else : Return True
        End If
        ' Reached after a declined prompt, a cancelled dialog or a server still blank after the
        ' dialog closes.
        Return False

    End Function
End Class
