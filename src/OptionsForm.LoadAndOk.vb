' Sets up the options dialog before it is shown and saves the user's changes when OK is pressed.
' The load routine first hides, disables or relabels categories, groups and controls according to
' which features and task columns the licence allows, the product edition, and whether a
' repository is open. It then binds and initialises the option controls and localises the form,
' taking care to restore three date-time formats that localisation would otherwise disturb. Next
' it loads the stored settings into the controls and renames captions, tooltips and labels
' wherever a task column has a user-chosen display name. The OK handler validates, saves the
' settings inside a ListRefresher update bracket, and closes the dialog with an OK result.
Partial Friend Class OptionsForm
    Inherits OptionsFormBase

    Private Sub OptionsDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The repository state is read once here and reused below to enable or disable the
        ' new-task default panels, the work-time inputs, the Set Current button and the colouring
        ' checkboxes, so all of them reflect the same moment.
        Dim bRepositoryOpen As Boolean = DataAccess.RepositoryManager.IsRepositoryOpen

        'Hide the option categories and groups of features that are not licensed
        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.Tree) = False) Then
            ' An unlicensed category gets two changes: its list item is hidden, and its Tag is set
            ' to the string-table entry that every hidden category in this routine receives. The
            ' matching group box on the right-hand side is hidden as well.
            Me.lvOptions.Items(StringTable.GetString(172520)).Visible = False
            Me.lvOptions.Items(StringTable.GetString(172520)).Tag = StringTable.GetString(127136)
            Me.gpTree.Visible = False
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.Reminders) = False) Then
            Me.lvOptions.Items(StringTable.GetString(179437)).Visible = False
            Me.lvOptions.Items(StringTable.GetString(179437)).Tag = StringTable.GetString(127136)
            Me.gpReminder.Visible = False
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.Notes) = False) Then
            Me.lvOptions.Items(StringTable.GetString(52809)).Visible = False
            Me.lvOptions.Items(StringTable.GetString(52809)).Tag = StringTable.GetString(127136)
            Me.gpNotes.Visible = False
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.StickyNotes) = False) Then
            Me.lvOptions.Items(StringTable.GetString(179393)).Visible = False
            Me.lvOptions.Items(StringTable.GetString(179393)).Tag = StringTable.GetString(127136)
            Me.gpStickyNotes.Visible = False
        End If

        ' The recurrence options are removed either when the feature is unlicensed or in the
        ' DailyToDoList edition. Because Or evaluates both sides, the edition is checked even when
        ' the feature test already decided the result.
        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.Recurrence) = False) Or (AppContext2.Session.Edition = Tellenia.Stdlw.Licensing.StdlEdition.DailyToDoList) Then
            Me.chkRecurrenceDoNotApplyForJustNotifyMe.Visible = False
            Me.gpWhenTaskRecurs.Visible = False

            ' An upgradable feature keeps its category in the list and shows a promotion panel in
            ' place of the hidden controls. Only a feature that cannot be upgraded loses the
            ' category itself.
            If AppServices.FeatureManager.IsFeatureUpgradable(Tellenia.Stdlw.eFeature.Recurrence) Then
                Me.pnlRecurrencePromo.Visible = True
                ' BringToFront puts the promotion panel above any sibling controls that occupy the
                ' same area of the page.
                Me.pnlRecurrencePromo.BringToFront()
            Else
                Me.lvOptions.Items(StringTable.GetString(179993)).Visible = False
                Me.lvOptions.Items(StringTable.GetString(179993)).Tag = StringTable.GetString(127136)
            End If
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.Encryption) = False) Then
            Me.gpDatabaseEncryption.Visible = False
            Me.lblEncryptInfo.Visible = False

            ' Follows the same rule as recurrence: show a promotion panel when the feature can be
            ' upgraded, otherwise drop the encryption category from the list.
            If AppServices.FeatureManager.IsFeatureUpgradable(Tellenia.Stdlw.eFeature.Encryption) Then
                Me.pnlEncryptionPromo.Visible = True
                Me.pnlEncryptionPromo.BringToFront()
            Else
                Me.lvOptions.Items(StringTable.GetString(179979)).Visible = False
                Me.lvOptions.Items(StringTable.GetString(179979)).Tag = StringTable.GetString(127136)
            End If
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.NotesAdvanced) = False) Then
            Me.chkPastePlainText.Visible = False
            Me.chkEnableMiniToolbar.Visible = False
            Me.chkNotesPagesLayoutDefaultForMemos.Visible = False
        End If

        ' The notes-pages layout default is hidden if either NotesAdvanced or Tree is unlicensed.
        ' That is why chkNotesPagesLayoutDefaultForMemos appears in both blocks.
        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.Tree) = False) Then
            Me.chkNotesPagesLayoutDefaultForMemos.Visible = False
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.Attachments) = False) Then
            Me.lvOptions.Items(StringTable.GetString(60154)).Visible = False
            Me.lvOptions.Items(StringTable.GetString(60154)).Tag = StringTable.GetString(127136)
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.AutoArchive) = False) Then
            ' When auto-archive can be upgraded, the checkbox stays visible with an extra string
            ' and the upgrade text appended, and only the age combo is disabled. When it cannot be
            ' upgraded, both controls are hidden.
            If AppServices.FeatureManager.IsFeatureUpgradable(Tellenia.Stdlw.eFeature.AutoArchive) Then
                ' The &= appends to the checkbox's current caption. This runs before
                ' ControlLocalizer.Localize and LoadSettingsIntoControls further down.
                Me.chkTaskViewAutoArchiveEnabled.Text &= StringTable.GetString(52852) & ApplicationSettings.GetUpgradeText()
                Me.cmbTaskViewAutoArchiveAge.Enabled = False
            Else
                Me.chkTaskViewAutoArchiveEnabled.Visible = False
                Me.cmbTaskViewAutoArchiveAge.Visible = False
            End If
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.Subtasks) = False) Then
            Me.lvOptions.Items(StringTable.GetString(179420)).Visible = False
            Me.lvOptions.Items(StringTable.GetString(179420)).Tag = StringTable.GetString(127136)
            Me.chkRecurrenceDontApplyForSubtasks.Visible = False
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.TaskColoring) = False) Then
            Me.lblColorTasksBy.Enabled = False
            Me.uiLayoutColorBy.Enabled = False

            ' Task colouring controls are always disabled when the feature is unlicensed. Here
            ' they are forced visible, so an upgradable feature is shown greyed out rather than
            ' missing.
            If AppServices.FeatureManager.IsFeatureUpgradable(Tellenia.Stdlw.eFeature.TaskColoring) Then
                Me.uiLayoutColorBy.Visible = True
                Me.lblColorTasksBy.Visible = True
            End If
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.TaskMailing) = False) Then
            Me.chkSendEmailRemindersByDefault.Visible = False
            Me.chkSendEmailRemindersByDefault.Enabled = False
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.MemoIndicators) = False) Then
            Me.chkShowMemoIndicators.Visible = False
            Me.chkShowMemoIndicators.Enabled = False
        End If

        ' To-do list selections are refreshed only when task management is licensed. The block
        ' below covers the opposite case and hides every task-related category and control.
        If AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.TaskManagement) Then
            Me.RefreshToDoListSelections()
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.TaskManagement) = False) Then
            Me.lvOptions.Items(StringTable.GetString(172862)).Visible = False
            Me.lvOptions.Items(StringTable.GetString(172862)).Tag = StringTable.GetString(127136)
            Me.gpTaskView.Visible = False

            Me.lvOptions.Items(StringTable.GetString(179388)).Visible = False
            Me.lvOptions.Items(StringTable.GetString(179388)).Tag = StringTable.GetString(127136)
            Me.gpNewTasks.Visible = False

            Me.chkTreeBoldToDoListsWithUndoneTasks.Visible = False
            Me.chkTreeBoldToDoListsWithUndoneTasks.Enabled = False

            Me.cmbAddTaskHotkey.Visible = False
            Me.cmbAddTaskHotkeyModifiers.Visible = False
            Me.chkUseAddTaskHotkey.Visible = False
            Me.lblAddTaskHotkeyAnd.Visible = False

            Me.cmbCreateTaskFromSelectedTextHotkey.Visible = False
            Me.cmbCreateTaskFromSelectedTextHotkeyModifiers.Visible = False
            Me.chkUseCreateTaskFromSelectedTextHotkey.Visible = False
            Me.lblCreateTaskFromSelectedTextHotkeyAnd.Visible = False

            ' The extra global hotkey options are both disabled and hidden, together with the
            ' add-task and create-task-from-selection hotkey controls above.
            Me.gpGlobalHotkeysExtraOptions.Enabled = False
            Me.gpGlobalHotkeysExtraOptions.Visible = False
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.StickyNotes) = False) Then
            Me.cmbStickyNotesHotkey.Visible = False
            Me.cmbStickyNotesHotkeyModifiers.Visible = False
            Me.chkUseStickyNotesHotkey.Visible = False
            Me.lblStickyNotesHotkeyAnd.Visible = False
        End If

        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.TreeNumbers) = False) Then
            ' The tree-numbers checkbox may stay visible but unchecked and disabled when
            ' IsFeatureVisible reports the feature should be shown. That leaves it greyed out
            ' instead of removed.
            Me.chkTreeNumbers.Visible = AppServices.FeatureManager.IsFeatureVisible(Tellenia.Stdlw.eFeature.TreeNumbers)
            Me.chkTreeNumbers.Checked = False
            Me.chkTreeNumbers.Enabled = False
            ' Inside this block IsFeatureAvailable has just returned False for the same feature.
            ' The configure-numbers label is therefore hidden, provided the feature manager
            ' answers consistently.
            Me.lblTreeConfigureNumbers.Visible = AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.TreeNumbers)
        End If

        ' The tree behaviour group is hidden only when all three of its sources are unlicensed. If
        ' any one of MemoIndicators, TaskManagement or TreeNumbers is available, the group stays.
        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.MemoIndicators) = False) AndAlso (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.TaskManagement) = False) AndAlso (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.TreeNumbers) = False) Then
            Me.gpTreeBehavior.Visible = False
            Me.gpTreeBehavior.Enabled = False
        End If

        Dim bFeatureScheduler As Boolean = AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.Scheduler)
        Dim bFeatureCalendarSmallPanel As Boolean = AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.SmallCalendarPanel)
        ' Time estimates are tested as a task column through IsColumnAvailable, while the other
        ' three are tested as features.
        Dim bFeatureColumnTimeEstimates As Boolean = AppServices.FeatureManager.IsColumnAvailable(TaskColumns.eColumns.TimeEstimate)
        Dim bFeatureTimeTracking As Boolean = AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.TimeTracking)

        'If none of these features are licensed,
        'then the scheduler branch must be removed in its entirety
        If (bFeatureScheduler = False AndAlso bFeatureCalendarSmallPanel = False AndAlso bFeatureColumnTimeEstimates = False AndAlso bFeatureTimeTracking = False) Then
            ' The scheduler category is hidden and tagged like the other hidden categories only if
            ' all four flags are False. In every other case it is made visible and its Tag cleared
            ' to Nothing, so a Tag set earlier does not persist.
            Me.lviScheduler.Visible = False
            Me.lviScheduler.Tag = StringTable.GetString(127136)
        Else
            Me.lviScheduler.Visible = True
            Me.lviScheduler.Tag = Nothing
        End If

        'Then turn off any other sub-feature options that are not
        'licensed.

        'If the Scheduler feature isn't licensed, it can't be enabled.
        Me.uiGroupSchedulerOptions.Visible = bFeatureScheduler

        ' The navigator group depends only on the small calendar panel flag, not on the scheduler
        ' flag.
        Me.uiGroupNavigator.Visible = bFeatureCalendarSmallPanel

        'If the Scheduler feature isn't licensed, it can't be enabled
        Me.uiInputNavigatorFilteringDisabled.Visible = bFeatureScheduler
        ' A stored checked state survives only while the scheduler is licensed. For example,
        ' Checked True with bFeatureScheduler False becomes False.
        Me.uiInputNavigatorFilteringDisabled.Checked = (Me.uiInputNavigatorFilteringDisabled.Checked AndAlso bFeatureScheduler)

        'If all of the components of the time options are unlicensed, then the main time options groupbox
        'can't be visible
        Me.uiGroupTimeOptions.Visible = (bFeatureColumnTimeEstimates OrElse bFeatureTimeTracking)

        ' Picks the time-options group caption from the two licensed parts. Both true gives entry
        ' 196839; estimates true and tracking false gives 198087; estimates false and tracking
        ' true gives 198124. Both false also reaches 198087, but the group is hidden in that case.
        If (bFeatureColumnTimeEstimates AndAlso bFeatureTimeTracking) Then
            Me.uiGroupTimeOptions.Text = StringTable.GetString(196839)
        ElseIf (bFeatureTimeTracking = False) Then
            Me.uiGroupTimeOptions.Text = StringTable.GetString(198087)
        ElseIf (bFeatureColumnTimeEstimates = False) Then
            Me.uiGroupTimeOptions.Text = StringTable.GetString(198124)
        End If

        If (AppContext2.Session.Edition = Tellenia.Stdlw.Licensing.StdlEdition.DailyToDoList) Then
            ' The DailyToDoList edition replaces the roll-over checkbox caption and tooltip with
            ' its own string-table entries.
            Me.chkRollOverDueDate.Text = StringTable.GetString(197632)
            Me.ToolTipMain.SetToolTip(chkRollOverDueDate, StringTable.GetString(197681))
        End If

        ' Hotkey combos, auto-archive ages and the remaining option controls are prepared before
        ' localisation and before settings are loaded into them further down.
        Me.BindHotkeyComboBoxes()

        Me.LoadAutoArchiveAges()

        Me.InitializeOptionControls()

        'Set up the clickable region of the task view and tree colors edit UIs
        Me.lblTaskViewBackColorBox.Cursor = Cursors.Hand
        ' Every colour box label gets a hand cursor to show it can be clicked to edit the colour.
        Me.lblTaskViewFontColorBox.Cursor = Cursors.Hand
        Me.lblTreeFontColorBox.Cursor = Cursors.Hand
        Me.lblTreeBackColorBox.Cursor = Cursors.Hand
        Me.lblNotesBackColorBox.Cursor = Cursors.Hand
        Me.lblNotesFontColorBox.Cursor = Cursors.Hand

        'set up new task default column availability
        With Me.pnlNewTasksStartDate
            ' The start-date default panel depends only on column availability. Unlike the panels
            ' below, it is not disabled when no repository is open.
            .Visible = AppServices.FeatureManager.IsColumnAvailable(TaskColumns.eColumns.StartDate)
        End With

        With Me.pnlNewTasksStatus
            .Visible = AppServices.FeatureManager.IsColumnAvailable(TaskColumns.eColumns.Status)
            ' Status, priority, assigned-to, context, time-estimate and type defaults are all
            ' disabled without an open repository. They are still shown when their column is
            ' licensed.
            .Enabled = bRepositoryOpen
        End With

        With Me.pnlNewTasksPriority
            .Visible = AppServices.FeatureManager.IsColumnAvailable(TaskColumns.eColumns.Priority)
            .Enabled = bRepositoryOpen
        End With

        With Me.pnlNewTasksAssignedTo
            .Visible = AppServices.FeatureManager.IsColumnAvailable(TaskColumns.eColumns.AssignedTo)
            .Enabled = bRepositoryOpen
        End With

        With Me.pnlNewTasksContext
            .Visible = AppServices.FeatureManager.IsColumnAvailable(TaskColumns.eColumns.Context)
            .Enabled = bRepositoryOpen
        End With

        If AppContext2.Session.Edition = Tellenia.Stdlw.Licensing.StdlEdition.DailyToDoList Then
            'No default due date or to-do list for new tasks in this edition
            With Me.pnlNewTasksDueDate
                ' Due date and to-do list defaults are set explicitly in both branches, so their
                ' visibility depends only on the edition and not on any earlier state.
                .Visible = False
            End With

            With Me.pnlNewTasksToDoList
                .Visible = False
            End With
        Else
            'All other editions allow specifying new task's due date
            With Me.pnlNewTasksDueDate
                .Visible = True
            End With

            'Allow specifying to-do list
            With Me.pnlNewTasksToDoList
                .Visible = True
            End With
        End If

        With Me.pnlNewTasksTimeEstimate
            .Visible = AppServices.FeatureManager.IsColumnAvailable(TaskColumns.eColumns.TimeEstimate)
            .Enabled = bRepositoryOpen
        End With

        With Me.pnlNewTasksType
            .Visible = AppServices.FeatureManager.IsColumnAvailable(TaskColumns.eColumns.Type)
            .Enabled = bRepositoryOpen
        End With

        'Set up the recurrence screen -- gray out unlicensed features on the recurrence tab
        Me.chkRecurrenceSetStartDate.Enabled = AppServices.FeatureManager.IsColumnAvailable(TaskColumns.eColumns.StartDate)

        Me.chkRecurrenceClearTimeSpent.Enabled = AppServices.FeatureManager.IsColumnAvailable(TaskColumns.eColumns.TimeSpent)

        Me.chkRecurrenceClearPercentDone.Enabled = AppServices.FeatureManager.IsColumnAvailable(TaskColumns.eColumns.PercentDone)

        'Tree and View options gray out if unlicensed
        If (AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.MultiLineItems) = False) Then
            ' Two-line display is both hidden and disabled when MultiLineItems is unlicensed, and
            ' explicitly restored when it is licensed.
            Me.chkTaskViewTwoLineDisplay.Visible = False
            Me.chkTaskViewTwoLineDisplay.Enabled = False
        Else
            Me.chkTaskViewTwoLineDisplay.Visible = True
            Me.chkTaskViewTwoLineDisplay.Enabled = True
        End If

        'If the repository is closed or the column is not visible then the % complete coloring is hidden
        Me.chkTaskViewPercentDoneColorUsed.Visible = (bRepositoryOpen = True AndAlso DataModels.ModelColumns.Item(TaskColumns.eColumns.PercentDone).IsVisibleEffective)
        Me.lblTaskViewPercentDoneColorBox.Visible = (bRepositoryOpen = True AndAlso DataModels.ModelColumns.Item(TaskColumns.eColumns.PercentDone).IsVisibleEffective)

        'Coloring tasks by various options...
        Me.chkTaskViewColorTasksByAssignedTo.Visible = (bRepositoryOpen AndAlso DataModels.ModelColumns.Item(TaskColumns.eColumns.AssignedTo).IsVisibleOrEditorVisibleEffective)
        Me.chkTaskViewColorTasksByContext.Visible = (bRepositoryOpen AndAlso DataModels.ModelColumns.Item(TaskColumns.eColumns.Context).IsVisibleOrEditorVisibleEffective)
        Me.chkTaskViewColorTasksByType.Visible = (bRepositoryOpen AndAlso DataModels.ModelColumns.Item(TaskColumns.eColumns.Type).IsVisibleOrEditorVisibleEffective)
        Me.chkTaskViewColorTasksByStatus.Visible = (bRepositoryOpen AndAlso DataModels.ModelColumns.Item(TaskColumns.eColumns.Status).IsVisibleOrEditorVisibleEffective)

        ' Priority colouring is disabled rather than hidden when no repository is open, and its
        ' visibility is left unchanged.
        Me.chkTaskViewColorTasksByPriority.Enabled = (bRepositoryOpen = True)

        'grab the 'current' formats on the controls.
        Dim sHoursPerWorkDayCurrentCustomFormat As String = Me.uiInputHoursPerWorkDay.CustomFormat
        ' The current CustomFormat of each of the three inputs is captured so it can be put back
        ' after ControlLocalizer.Localize runs on the whole form.
        Dim sWorkTimeCurrentStartCustomFormat As String = Me.uiInputWorkTimeStart.CustomFormat
        Dim sWorkTimeCurrentEndCustomFormat As String = Me.uiInputWorkTimeEnd.CustomFormat

        ControlLocalizer.Localize(Me)

        'reset the custom formats of the date time input boxes.
        Me.uiInputHoursPerWorkDay.CustomFormat = sHoursPerWorkDayCurrentCustomFormat
        Me.uiInputWorkTimeStart.CustomFormat = sWorkTimeCurrentStartCustomFormat
        Me.uiInputWorkTimeEnd.CustomFormat = sWorkTimeCurrentEndCustomFormat

        ' Settings load after localisation and after all licence-based visibility changes. Only
        ' the edition overrides and caption renames below run after it.
        Me.LoadSettingsIntoControls()

        ' Set Current needs an open repository and is enabled from the flag captured at the start.
        Me.btnSetCurrent.Enabled = bRepositoryOpen

        ' This runs after LoadSettingsIntoControls, so in the Lite edition the startup checkbox
        ' ends unchecked whatever value was just loaded, and both startup options stay disabled.
        If (AppContext2.Session.LiteEdition = True) Then
            Me.chkAutomaticallyStartWithWindows.Checked = False
            Me.chkAutomaticallyStartWithWindows.Enabled = False
            Me.chkMinimized.Enabled = False
        End If

        ' The list view style is applied after localisation and after any category items were
        ' hidden above.
        ListViewStyler.ApplyStyle(lvOptions)

        Me.ConfigureDetailsLayout()

        ' For each date, time, priority and category column, this captures the display name plus a
        ' flag telling whether the user gave it a custom name. Captions below are replaced only
        ' when that flag is True; otherwise the localised default text stays.
        Dim sLocalizeDueDateFieldName As String = DataModels.ModelColumns.Item(TaskColumns.eColumns.DueDate).DisplayName
        Dim bLocalizeDueDateFieldNameSpecified As Boolean = DataModels.ModelColumns.Item(TaskColumns.eColumns.DueDate).HasCustomName

        Dim sLocalizeStartDateFieldName As String = DataModels.ModelColumns.Item(TaskColumns.eColumns.StartDate).DisplayName
        Dim bLocalizeStartDateFieldNameSpecified As Boolean = DataModels.ModelColumns.Item(TaskColumns.eColumns.StartDate).HasCustomName

        Dim sLocalizeCompletionDateFieldName As String = DataModels.ModelColumns.Item(TaskColumns.eColumns.CompletionDate).DisplayName
        Dim bLocalizeCompletionDateFieldNameSpecified As Boolean = DataModels.ModelColumns.Item(TaskColumns.eColumns.CompletionDate).HasCustomName

        Dim sLocalizePercentDoneFieldName As String = DataModels.ModelColumns.Item(TaskColumns.eColumns.PercentDone).DisplayName
        Dim bLocalizePercentDoneFieldNameSpecified As Boolean = DataModels.ModelColumns.Item(TaskColumns.eColumns.PercentDone).HasCustomName

        Dim sLocalizeTimeSpentFieldName As String = DataModels.ModelColumns.Item(TaskColumns.eColumns.TimeSpent).DisplayName
        Dim bLocalizeTimeSpentFieldNameSpecified As Boolean = DataModels.ModelColumns.Item(TaskColumns.eColumns.TimeSpent).HasCustomName

        Dim sLocalizeTimeEstimateFieldName As String = DataModels.ModelColumns.Item(TaskColumns.eColumns.TimeEstimate).DisplayName
        Dim bLocalizeTimeEstimateFieldNameSpecified As Boolean = DataModels.ModelColumns.Item(TaskColumns.eColumns.TimeEstimate).HasCustomName

        Dim sLocalizePriorityFieldName As String = DataModels.ModelColumns.Item(TaskColumns.eColumns.Priority).DisplayName
        Dim bLocalizePriorityFieldNameSpecified As Boolean = DataModels.ModelColumns.Item(TaskColumns.eColumns.Priority).HasCustomName

        Dim sLocalizeAssignedToFieldName As String = DataModels.ModelColumns.Item(TaskColumns.eColumns.AssignedTo).DisplayName
        Dim bLocalizeAssignedToFieldNameSpecified As Boolean = DataModels.ModelColumns.Item(TaskColumns.eColumns.AssignedTo).HasCustomName

        Dim sLocalizeStatusFieldName As String = DataModels.ModelColumns.Item(TaskColumns.eColumns.Status).DisplayName
        Dim bLocalizeStatusFieldNameSpecified As Boolean = DataModels.ModelColumns.Item(TaskColumns.eColumns.Status).HasCustomName

        Dim sLocalizeTypeFieldName As String = DataModels.ModelColumns.Item(TaskColumns.eColumns.Type).DisplayName
        Dim bLocalizeTypeFieldNameSpecified As Boolean = DataModels.ModelColumns.Item(TaskColumns.eColumns.Type).HasCustomName

        Dim sLocalizeContextFieldName As String = DataModels.ModelColumns.Item(TaskColumns.eColumns.Context).DisplayName
        Dim bLocalizeContextFieldNameSpecified As Boolean = DataModels.ModelColumns.Item(TaskColumns.eColumns.Context).HasCustomName

        ' The colour-by checkboxes show just the custom column name, for example a renamed
        ' Priority column's name.
        If (bLocalizePriorityFieldNameSpecified = True) Then
            Me.chkTaskViewColorTasksByPriority.Text = sLocalizePriorityFieldName
        End If

        If (bLocalizeTypeFieldNameSpecified = True) Then
            Me.chkTaskViewColorTasksByType.Text = sLocalizeTypeFieldName
        End If

        If (bLocalizeContextFieldNameSpecified = True) Then
            Me.chkTaskViewColorTasksByContext.Text = sLocalizeContextFieldName
        End If

        If (bLocalizeStatusFieldNameSpecified = True) Then
            Me.chkTaskViewColorTasksByStatus.Text = sLocalizeStatusFieldName
        End If

        If (bLocalizeAssignedToFieldNameSpecified = True) Then
            Me.chkTaskViewColorTasksByAssignedTo.Text = sLocalizeAssignedToFieldName
        End If

        'The following is only done when the repository is open
        If (DataAccess.DbManager.IsRepositoryOpen = False) Then
            'can't do anything
        Else
            Dim bStartDateColumnVisible As Boolean = DataModels.ModelColumns.Item(TaskColumns.eColumns.StartDate).IsVisibleOrEditorVisibleEffective
            Dim bDueDateColumnVisible As Boolean = DataModels.ModelColumns.Item(TaskColumns.eColumns.DueDate).IsVisibleOrEditorVisibleEffective

            ' This has three outcomes. With both columns visible, the caption names both dates.
            ' With only the due date or only the start date visible, it names that one. With
            ' neither visible, the caption and Tag are left as they were and only the link moves.
            If (bStartDateColumnVisible = True And bDueDateColumnVisible = True) Then
                If (bLocalizeDueDateFieldNameSpecified = True) Or (bLocalizeStartDateFieldNameSpecified = True) Then
                    ' A custom name on either column switches to the composed caption. Because
                    ' DisplayName is used for both, the column without a custom name shows its
                    ' ordinary display name.
                    Me.chkTaskViewColorDueDatesAndStartDates.Text = StringTable.GetString(197815) & sLocalizeDueDateFieldName & StringTable.GetString(43798) & sLocalizeStartDateFieldName
                    Me.ToolTipMain.SetToolTip(Me.chkTaskViewColorDueDatesAndStartDates, StringTable.GetString(197806) & sLocalizeDueDateFieldName & StringTable.GetString(43798) & sLocalizeStartDateFieldName & StringTable.GetString(197874))
                Else
                    Me.chkTaskViewColorDueDatesAndStartDates.Text = StringTable.GetString(215069)
                    Me.ToolTipMain.SetToolTip(Me.chkTaskViewColorDueDatesAndStartDates, StringTable.GetString(197856))
                End If

                ' The customise-colours label is placed at 225 pixels for the two-date caption,
                ' compared with 170 in the single-date and neither-visible branch.
                Me.lblTaskViewCustomizeDueDateColors.Left = 225

                ' Tag is set to a different string-table entry for each case: both dates here, due
                ' date at 412, start date at 421.
                Me.chkTaskViewColorDueDatesAndStartDates.Tag = StringTable.GetString(198478)

            Else
                'We're only coloring by start date or by due date but not both
                If (bDueDateColumnVisible = True) Then
                    If (bLocalizeDueDateFieldNameSpecified = True) Then
                        Me.chkTaskViewColorDueDatesAndStartDates.Text = StringTable.GetString(197815) & sLocalizeDueDateFieldName
                        Me.ToolTipMain.SetToolTip(Me.chkTaskViewColorDueDatesAndStartDates, StringTable.GetString(197806) & sLocalizeDueDateFieldName & StringTable.GetString(198512))
                    Else
                        Me.chkTaskViewColorDueDatesAndStartDates.Text = StringTable.GetString(198498)
                        Me.ToolTipMain.SetToolTip(Me.chkTaskViewColorDueDatesAndStartDates, StringTable.GetString(198547))
                    End If

                    Me.chkTaskViewColorDueDatesAndStartDates.Tag = StringTable.GetString(13185)
                ElseIf (bStartDateColumnVisible = True) Then
                    If (bLocalizeStartDateFieldNameSpecified = True) Then
                        Me.chkTaskViewColorDueDatesAndStartDates.Text = StringTable.GetString(197815) & sLocalizeStartDateFieldName
                        Me.ToolTipMain.SetToolTip(Me.chkTaskViewColorDueDatesAndStartDates, StringTable.GetString(197806) & sLocalizeStartDateFieldName & StringTable.GetString(198512))
                    Else
                        Me.chkTaskViewColorDueDatesAndStartDates.Text = StringTable.GetString(198601)
                        Me.ToolTipMain.SetToolTip(Me.chkTaskViewColorDueDatesAndStartDates, StringTable.GetString(198652))
                    End If
                    Me.chkTaskViewColorDueDatesAndStartDates.Tag = StringTable.GetString(14484)
                End If
                ' This also runs when neither column is visible, so the label position is set in
                ' every open-repository case.
                Me.lblTaskViewCustomizeDueDateColors.Left = 170

            End If
        End If

        'Work time hour controls should be disabled unless the repository is open
        Me.uiInputWorkTimeStart.Enabled = bRepositoryOpen
        ' The work-time inputs follow bRepositoryOpen, and the hours-per-workday input is not
        ' changed here.
        Me.uiInputWorkTimeEnd.Enabled = bRepositoryOpen

        If (bLocalizePercentDoneFieldNameSpecified = True) Then
            Me.chkSubtasksAutocomputePercentDone.Text = sLocalizePercentDoneFieldName
            ' Percent done appears twice in the tooltip, with fixed string-table pieces before,
            ' between and after the two names.
            Me.ToolTipMain.SetToolTip(Me.chkSubtasksAutocomputePercentDone, StringTable.GetString(198184) & sLocalizePercentDoneFieldName & StringTable.GetString(198239) & sLocalizePercentDoneFieldName & StringTable.GetString(198308))
        End If

        ' A custom name on either column rewrites the combined caption. Both DisplayName values
        ' are used, joined by string-table entry 38881, for example "<estimate name>" + entry +
        ' "<spent name>".
        If (bLocalizeTimeEstimateFieldNameSpecified = True) Or (bLocalizeTimeSpentFieldNameSpecified = True) Then
            Me.chkSubtasksAutocomputeTimeEstimate.Text = sLocalizeTimeEstimateFieldName & StringTable.GetString(38881) & sLocalizeTimeSpentFieldName
            Me.ToolTipMain.SetToolTip(Me.chkSubtasksAutocomputeTimeEstimate, StringTable.GetString(198184) & sLocalizeTimeEstimateFieldName & StringTable.GetString(8304) & sLocalizeTimeSpentFieldName & StringTable.GetString(198359) & sLocalizeTimeEstimateFieldName & StringTable.GetString(8304) & sLocalizeTimeSpentFieldName & StringTable.GetString(198308))
        End If

        If (bLocalizeDueDateFieldNameSpecified = True) Then
            Me.chkSubtasksAutoComputeDueDate.Text = sLocalizeDueDateFieldName
            ' The due and start date tooltips share their opening and closing entries. Only the
            ' middle entry differs: 199005 for the due date and 199125 for the start date.
            Me.ToolTipMain.SetToolTip(Me.chkSubtasksAutoComputeDueDate, StringTable.GetString(198184) & sLocalizeDueDateFieldName & StringTable.GetString(199005) & sLocalizeDueDateFieldName & StringTable.GetString(199091))
        End If

        If (bLocalizeStartDateFieldNameSpecified = True) Then
            Me.chkSubtasksAutoComputeStartDate.Text = sLocalizeStartDateFieldName
            Me.ToolTipMain.SetToolTip(Me.chkSubtasksAutoComputeStartDate, StringTable.GetString(198184) & sLocalizeStartDateFieldName & StringTable.GetString(199125) & sLocalizeStartDateFieldName & StringTable.GetString(199091))
        End If

        If (bLocalizePriorityFieldNameSpecified = True) Then
            Me.chkSubtasksAutoComputePriority.Text = sLocalizePriorityFieldName
            Me.ToolTipMain.SetToolTip(Me.chkSubtasksAutoComputePriority, StringTable.GetString(198184) & sLocalizePriorityFieldName & StringTable.GetString(198697) & sLocalizePriorityFieldName & StringTable.GetString(199091))
        End If

        'default new task field name customization
        If (bLocalizeDueDateFieldNameSpecified = True) Then
            ' Each new-task label becomes the custom column name followed by the same suffix
            ' entry, 45438.
            Me.lblNewTasksDueDate.Text = sLocalizeDueDateFieldName & StringTable.GetString(45438)
        End If

        If (bLocalizeStartDateFieldNameSpecified = True) Then
            Me.lblNewTasksStartDate.Text = sLocalizeStartDateFieldName & StringTable.GetString(45438)
        End If

        If (bLocalizePriorityFieldNameSpecified = True) Then
            Me.lblNewTasksPriority.Text = sLocalizePriorityFieldName & StringTable.GetString(45438)
        End If

        If (bLocalizeAssignedToFieldNameSpecified = True) Then
            Me.lblNewTasksAssignedTo.Text = sLocalizeAssignedToFieldName & StringTable.GetString(45438)
        End If

        If (bLocalizeStatusFieldNameSpecified = True) Then
            Me.lblNewTasksStatus.Text = sLocalizeStatusFieldName & StringTable.GetString(45438)
        End If

        If (bLocalizeTypeFieldNameSpecified = True) Then
            Me.lblNewTasksType.Text = sLocalizeTypeFieldName & StringTable.GetString(45438)
        End If

        If (bLocalizeTimeEstimateFieldNameSpecified = True) Then
            Me.lblNewTasksTimeEstimate.Text = sLocalizeTimeEstimateFieldName & StringTable.GetString(45438)
        End If

        If (bLocalizeContextFieldNameSpecified = True) Then
            Me.lblNewTasksContext.Text = sLocalizeContextFieldName & StringTable.GetString(45438)
        End If

        'recurrence
        If (bLocalizeDueDateFieldNameSpecified = True) Then
            ' These captions use + between strings, which behaves as concatenation here. The three
            ' due-date radio buttons share the prefix entries 107382 and 199477 with different
            ' endings.
            Me.rbRecurrenceDueDateNextRecurrence.Text = StringTable.GetString(107382) + sLocalizeDueDateFieldName + StringTable.GetString(198796)
            Me.ToolTipMain.SetToolTip(Me.rbRecurrenceDueDateNextRecurrence, StringTable.GetString(198824) + sLocalizeDueDateFieldName + StringTable.GetString(198865))
            Me.rbRecurrenceDueDateCurrentDate.Text = StringTable.GetString(107382) + sLocalizeDueDateFieldName + StringTable.GetString(198886)
            Me.ToolTipMain.SetToolTip(Me.rbRecurrenceDueDateCurrentDate, StringTable.GetString(198824) + sLocalizeDueDateFieldName + StringTable.GetString(199447))
            Me.rbRecurrenceDueDateNoChange.Text = StringTable.GetString(199477) + sLocalizeDueDateFieldName
            Me.ToolTipMain.SetToolTip(Me.rbRecurrenceDueDateNoChange, StringTable.GetString(199463) + sLocalizeDueDateFieldName)
        End If

        If (bLocalizeStartDateFieldNameSpecified = True) Then
            ' The start-date recurrence caption reuses the same prefix and ending entries as the
            ' due-date current-date option at 494.
            Me.chkRecurrenceSetStartDate.Text = StringTable.GetString(107382) + sLocalizeStartDateFieldName + StringTable.GetString(198886)
            Me.ToolTipMain.SetToolTip(Me.chkRecurrenceSetStartDate, StringTable.GetString(198824) + sLocalizeStartDateFieldName + StringTable.GetString(199545))
        End If

        If (bLocalizeCompletionDateFieldNameSpecified = True) Then
            ' Completion date, percent done and time spent share prefix entry 199582 and tooltip
            ' prefix 198824, and differ only in their tooltip endings.
            Me.chkRecurrenceClearCompletionDate.Text = StringTable.GetString(199582) + sLocalizeCompletionDateFieldName
            Me.ToolTipMain.SetToolTip(Me.chkRecurrenceClearCompletionDate, StringTable.GetString(198824) + sLocalizeCompletionDateFieldName + StringTable.GetString(199569))
        End If

        If (bLocalizePercentDoneFieldNameSpecified = True) Then
            Me.chkRecurrenceClearPercentDone.Text = StringTable.GetString(199582) + sLocalizePercentDoneFieldName
            Me.ToolTipMain.SetToolTip(Me.chkRecurrenceClearPercentDone, StringTable.GetString(198824) + sLocalizePercentDoneFieldName + StringTable.GetString(199609))
        End If

        If (bLocalizeTimeSpentFieldNameSpecified = True) Then
            Me.chkRecurrenceClearTimeSpent.Text = StringTable.GetString(199582) + sLocalizeTimeSpentFieldName
            Me.ToolTipMain.SetToolTip(Me.chkRecurrenceClearTimeSpent, StringTable.GetString(198824) + sLocalizeTimeSpentFieldName + StringTable.GetString(199590))
        End If

        ' The selected option panel is shown here only while _loadingSettings is True. Otherwise
        ' the load routine leaves the panel selection as it is.
        If (Me._loadingSettings = True) Then
            Me.ShowSelectedOptionPanel()
        End If

    End Sub

    ''' <summary>
    ''' On OK, a failed validation returns without saving and without closing, so the dialog stays
    ''' open for correction.
    ''' </summary>
    Private Sub btnOK_Click_internal(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If (Me.Validate = False) Then
            Exit Sub
        End If

        Dim bResult As Boolean = False

        ' ListRefresher.BeginUpdate receives bResult, which starts as False. SaveSettings runs
        ' between BeginUpdate and EndUpdate, so list refreshing is bracketed around the whole
        ' save.
        ListRefresher.BeginUpdate(bResult)

        'Save the changed settings
        Me.SaveSettings()
        ListRefresher.EndUpdate()

        ' Setting DialogResult to OK before Close lets the caller tell a confirmed close from a
        ' cancelled one.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
