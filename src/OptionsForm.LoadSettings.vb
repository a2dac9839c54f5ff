' Fills the options form's controls from stored settings. Application-wide values come from
' AppContext.Settings, database-backed values come from one RecurrenceSettings snapshot and the
' list models in DataModels, and AppServices.FeatureManager decides which sections are loaded,
' skipped or disabled. The single method runs top to bottom: it checks the repository first, reads
' the model settings once, then fills one section after another. Enum settings become combo
' indexes through Select Case blocks with no Case Else, so an unmatched value leaves the control
' as it was. It records the initial auto-archive state in _changed and _pendingCount, and ends by
' calling the week numbering, extra and advanced loaders.
Imports Tellenia
Imports Tellenia.Stdlw
Imports Tellenia.Stdlw.Recurrences

Partial Friend Class OptionsForm
    Inherits OptionsFormBase

    ' Loads settings
    Public Sub LoadSettingsIntoControls()

        ' Make sure model is correct
        Dim bIsRepositoryOpen As Boolean = DataAccess.RepositoryManager.IsRepositoryOpen
        ' The scope label is only passed to the guard on the next line, together with the
        ' open-repository flag.
        Dim strScopeString As String = "Database Maintenance"
        ' The guard runs before any setting is read, because later steps read model settings and
        ' list items from the repository.
        ArgumentGuard.Require(bIsRepositoryOpen, strScopeString)

        ' Load from settings
        Dim oModelSettings As RecurrenceSettings = DataModels.ModelSettings.GetSettings()

        ' Load default database
        lblDefaultDatabaseFile.Tag = AppContext2.frmMainInstance.DefaultDatabase
        ' The update call comes after the Tag assignment, so the label refresh happens once the
        ' default database value from the main form instance is in place.
        Me.UpdateDefaultDatabaseLabel()

        ' Load if use exclusive database file access
        chkLockDatabaseFile.Checked = AppContext.Settings.Values.General.ExclusiveDatabaseAccess

        ' Load update settings
        If AppServices.FeatureManager.VerifyPermissions(eFeature.CheckForUpdates) Then
            ' The stored update preference is shown only when the CheckForUpdates feature is
            ' permitted.
            chkAutomaticUpdates.Checked = AppContext.Settings.Values.General.CheckForUpdates
        Else
            ' Without permission the stored value is ignored: the box is forced off and both it
            ' and its group are disabled, so it cannot be turned on here.
            chkAutomaticUpdates.Checked = False
            chkAutomaticUpdates.Enabled = False
            gpUpdates.Enabled = False
        End If

        ' When running in the portable version, skip loading the startup settings.  They will not work, anyway
        If Not AppContext2.Session.Portable Then

            ' Load startup type
            Select Case AppContext.Settings.Values.General.StartupType
                ' An unmatched StartupType value leaves the checkbox in its current state, because
                ' there is no Case Else.
                Case Tellenia.eOptions_General_StartupType.DoNotStartWithWindows
                    chkAutomaticallyStartWithWindows.Checked = False
                Case Tellenia.eOptions_General_StartupType.StartWithWindows
                    chkAutomaticallyStartWithWindows.Checked = True
            End Select

            ' Load startup state
            chkMinimized.Checked = AppContext.Settings.Values.General.StartupMinimized

        End If

        ' Load button's hides main window (instead of minimizing)
        chkCloseButtonHides.Checked = AppContext.Settings.Values.General.CloseButtonHides
        ' Each hide option maps one-to-one from a General setting to its own checkbox.
        chkMinimizeButtonHides.Checked = AppContext.Settings.Values.General.MinimizeButtonHides
        chkEscapeHidesSTDL.Checked = AppContext.Settings.Values.General.EscapeKeyHides

        ' Load: when windows starts, keep me hidden
        chkHideOnWindowsStartup.Checked = AppContext.Settings.Values.General.HideOnWindowsStartup

        ' This runs only after every startup and hide checkbox above holds its stored value, so
        ' the state update works from loaded values rather than designer defaults.
        Me.UpdateStartupOptionsState()

        ' Load the global hotkey toggle
        chkUseShowHotkey.Checked = AppContext.Settings.Values.General.ShowHotkeyUsed

        ' Load the shortcut for showing program
        cmbShowHotkey.SelectedValue = CInt(HotkeyFormatter.ParseHotkey(AppContext.Settings.Values.General.ShowHotkeyString).KeyCode)
        ' The same hotkey string is parsed twice. The key code goes to one combo as an Integer, to
        ' match that combo's value type, and the modifiers go to a separate combo.
        cmbShowHotkeyModifiers.SelectedValue = HotkeyFormatter.GetModifiers(HotkeyFormatter.ParseHotkey(AppContext.Settings.Values.General.ShowHotkeyString))

        ' Load AddTaskHotkey only in full mode
        If AppServices.FeatureManager.VerifyPermissions(eFeature.TaskManagement) Then
            ' The add-task and selected-text hotkeys are loaded only under TaskManagement
            ' permission. Otherwise these controls keep the state they had before this call.
            chkUseAddTaskHotkey.Checked = AppContext.Settings.Values.General.AddTaskHotkeyUsed

            ' The key part is converted with CInt so it compares equal to the integer values held
            ' by the key combo.
            cmbAddTaskHotkey.SelectedValue = CInt(HotkeyFormatter.ParseHotkey(AppContext.Settings.Values.General.AddTaskHotkeyString).KeyCode)
            cmbAddTaskHotkeyModifiers.SelectedValue = HotkeyFormatter.GetModifiers(HotkeyFormatter.ParseHotkey(AppContext.Settings.Values.General.AddTaskHotkeyString))

            ' The selected-text hotkey follows the same split of key code and modifiers as the
            ' add-task hotkey above.
            chkUseCreateTaskFromSelectedTextHotkey.Checked = AppContext.Settings.Values.General.CreateTaskFromSelectedTextHotkeyUsed
            cmbCreateTaskFromSelectedTextHotkey.SelectedValue = CInt(HotkeyFormatter.ParseHotkey(AppContext.Settings.Values.General.CreateTaskFromSelectedTextHotkeyString).KeyCode)
            cmbCreateTaskFromSelectedTextHotkeyModifiers.SelectedValue = HotkeyFormatter.GetModifiers(HotkeyFormatter.ParseHotkey(AppContext.Settings.Values.General.CreateTaskFromSelectedTextHotkeyString))
        End If

        ' Load StickyNotes only in full mode
        If AppServices.FeatureManager.VerifyPermissions(eFeature.StickyNotes) Then
            ' The sticky notes hotkey is loaded only under StickyNotes permission, again splitting
            ' the parsed hotkey into key code and modifiers.
            chkUseStickyNotesHotkey.Checked = AppContext.Settings.Values.General.ShowHideStickyNotesHotkeyUsed
            cmbStickyNotesHotkey.SelectedValue = CInt(HotkeyFormatter.ParseHotkey(AppContext.Settings.Values.General.ShowHideStickyNotesHotkeyString).KeyCode)
            cmbStickyNotesHotkeyModifiers.SelectedValue = HotkeyFormatter.GetModifiers(HotkeyFormatter.ParseHotkey(AppContext.Settings.Values.General.ShowHideStickyNotesHotkeyString))
        End If

        ' Load AddTaskHotkeys's ToDo list
        chkGlobalHotkeyUseSameToDoListForNewTasks.Checked = oModelSettings.UseDefaultToDoListForTasksAddedGloballySettings

        ' Load new tasks settings
        ' Only use these setting if in task management mode.
        If AppServices.FeatureManager.VerifyPermissions(eFeature.TaskManagement) Then

            ' Load due date
            Select Case AppContext.Settings.Values.Tasks.NewTasks.DueDate
                ' Each enum value maps to a fixed position, so the combo's items must be listed in
                ' this order. For example, Tomorrow selects index 2 and LastSunday selects index
                ' 10.
                Case eOptions_NewTasks_DateValues.Empty
                    cmbNewTasksDueDateDefaultValues.SelectedIndex = 0
                Case eOptions_NewTasks_DateValues.Today
                    cmbNewTasksDueDateDefaultValues.SelectedIndex = 1
                Case eOptions_NewTasks_DateValues.Tomorrow
                    cmbNewTasksDueDateDefaultValues.SelectedIndex = 2
                Case eOptions_NewTasks_DateValues.InOneWeek
                    cmbNewTasksDueDateDefaultValues.SelectedIndex = 3
                Case eOptions_NewTasks_DateValues.InTwoWeeks
                    cmbNewTasksDueDateDefaultValues.SelectedIndex = 4
                Case eOptions_NewTasks_DateValues.InOneMonth
                    cmbNewTasksDueDateDefaultValues.SelectedIndex = 5
                Case eOptions_NewTasks_DateValues.InTwoMonths
                    cmbNewTasksDueDateDefaultValues.SelectedIndex = 6
                Case eOptions_NewTasks_DateValues.InSixMonths
                    cmbNewTasksDueDateDefaultValues.SelectedIndex = 7
                Case eOptions_NewTasks_DateValues.InOneYear
                    cmbNewTasksDueDateDefaultValues.SelectedIndex = 8
                Case eOptions_NewTasks_DateValues.Sunday
                    cmbNewTasksDueDateDefaultValues.SelectedIndex = 9
                Case eOptions_NewTasks_DateValues.LastSunday
                    cmbNewTasksDueDateDefaultValues.SelectedIndex = 10
            End Select

            ' Load start date
            Select Case AppContext.Settings.Values.Tasks.NewTasks.StartDate
                ' The start date combo uses the same mapping as the due date combo, so both must
                ' list their choices in the same order.
                Case eOptions_NewTasks_DateValues.Empty
                    cmbNewTasksStartDateDefaultValues.SelectedIndex = 0
                Case eOptions_NewTasks_DateValues.Today
                    cmbNewTasksStartDateDefaultValues.SelectedIndex = 1
                Case eOptions_NewTasks_DateValues.Tomorrow
                    cmbNewTasksStartDateDefaultValues.SelectedIndex = 2
                Case eOptions_NewTasks_DateValues.InOneWeek
                    cmbNewTasksStartDateDefaultValues.SelectedIndex = 3
                Case eOptions_NewTasks_DateValues.InTwoWeeks
                    cmbNewTasksStartDateDefaultValues.SelectedIndex = 4
                Case eOptions_NewTasks_DateValues.InOneMonth
                    cmbNewTasksStartDateDefaultValues.SelectedIndex = 5
                Case eOptions_NewTasks_DateValues.InTwoMonths
                    cmbNewTasksStartDateDefaultValues.SelectedIndex = 6
                Case eOptions_NewTasks_DateValues.InSixMonths
                    cmbNewTasksStartDateDefaultValues.SelectedIndex = 7
                Case eOptions_NewTasks_DateValues.InOneYear
                    cmbNewTasksStartDateDefaultValues.SelectedIndex = 8
                Case eOptions_NewTasks_DateValues.Sunday
                    cmbNewTasksStartDateDefaultValues.SelectedIndex = 9
                Case eOptions_NewTasks_DateValues.LastSunday
                    cmbNewTasksStartDateDefaultValues.SelectedIndex = 10
            End Select

            ' Load priority, type, assigned to, status, and time estimate.
            ' Only when a database is loaded
            If DataAccess.DbManager.IsRepositoryOpen Then
                ' Each pair first fills a combo from its model and then selects, so the stored
                ' default is looked up among the items just added.
                DataModels.ModelPriorities.GetItemWithoutData().FillItems(cmbNewTasksPriorityDefaultValue)
                cmbNewTasksPriorityDefaultValue.SelectValue(Me.GetSelectedIndex(DataModels.ModelPriorities, SettingsEntity.ColumnIndex.DefaultPriorityGuid2))
                DataModels.ModelStatuses.GetItemWithoutData().FillItems(cmbNewTasksStatusDefaultValue)
                cmbNewTasksStatusDefaultValue.SelectValue(Me.GetSelectedIndex(DataModels.ModelStatuses, SettingsEntity.ColumnIndex.DefaultStatusGuid2))
                DataModels.ModelContacts.GetItemWithoutData().FillItems(cmbNewTasksAssignedToDefaultValue)
                cmbNewTasksAssignedToDefaultValue.SelectValue(Me.GetSelectedIndex(DataModels.ModelContacts, SettingsEntity.ColumnIndex.DefaultContactGuid2))
                ' Types and contexts pass True to FillItems. Their selection uses GetSelectedItem
                ' with a fallback taken from the model settings instead of GetSelectedIndex.
                DataModels.ModelTypes.GetItemWithoutData().FillItems(cmbNewTasksTypeDefaultValue, True)
                cmbNewTasksTypeDefaultValue.SelectValue(Me.GetSelectedItem(DataModels.ModelTypes, SettingsEntity.ColumnIndex.DefaultTypeGuid2, DataModels.ModelSettings.NewTasksTypeDefaultValue()))
                DataModels.ModelContexts.GetItemWithoutData().FillItems(cmbNewTasksContextDefaultValue, True)
                cmbNewTasksContextDefaultValue.SelectValue(Me.GetSelectedItem(DataModels.ModelContexts, SettingsEntity.ColumnIndex.DefaultContextGuid2, DataModels.ModelSettings.NewTasksContextDefaultValue()))
                ' The time estimate default also comes from the database model settings, not from
                ' AppContext, so it is read only inside this open-repository branch.
                tmbNewTasksTimeEstimateDefaultValue.Value = DataModels.ModelSettings.NewTasksTimeEstimateDefaultValue()
            End If

        End If

        ' Load tasks view settings

        ' Font of tasks
        lblTaskViewFontDetails.Text = AppContext.Settings.Values.TaskView.FontName & ", " & AppContext.Settings.Values.TaskView.FontSize.ToString() & "pt"
        ' The label text is for display only, for example a name with size 10 giving "name, 10pt".
        ' The Tag holds the descriptor built from the same size and name.
        lblTaskViewFontDetails.Tag = Me.FormatFontDescriptor(AppContext.Settings.Values.TaskView.FontSize, AppContext.Settings.Values.TaskView.FontName)

        ' Foreground of tasks
        lblTaskViewFontColorBox.BackColor = AppContext.Settings.Values.TaskView.ForeColor

        ' Background color
        lblTaskViewBackColorBox.BackColor = AppContext.Settings.Values.TaskView.BackColor

        ' PercentDone gradient colors
        lblTaskViewPercentDoneColorBox.BackColor = AppContext.Settings.Values.TaskView.PercentDoneColor
        ' The percent-done color box and its on/off checkbox are loaded independently, so a stored
        ' color survives even when the checkbox is off.
        chkTaskViewPercentDoneColorUsed.Checked = AppContext.Settings.Values.TaskView.PercentDoneColorUsed

        ' Show grid lines
        chkTaskViewShowGridlines.Checked = AppContext.Settings.Values.TaskView.ShowGridLines

        ' Single click editing
        chkTaskViewSingleClickEditing.Checked = AppContext.Settings.Values.TaskView.SingleClickEditing

        ' Strikeout done tasks
        uiInputStrikeoutDoneTasks.Checked = AppContext.Settings.Values.TaskView.StrikeoutDoneTasks

        ' Color due and start dates
        chkTaskViewColorDueDatesAndStartDates.Checked = AppContext.Settings.Values.TaskView.ColorDueDates

        ' Load task coloring only in full mode
        If AppServices.FeatureManager.VerifyPermissions(eFeature.TaskColoring) Then
            ' Color tasks by priority, type, assigned to, context, and status
            chkTaskViewColorTasksByPriority.Checked = AppContext.Settings.Values.TaskView.ColorTasksByPriority
            ' With TaskColoring permission, each of the five coloring checkboxes takes its own
            ' TaskView setting.
            chkTaskViewColorTasksByAssignedTo.Checked = AppContext.Settings.Values.TaskView.ColorTasksByAssignedTo
            chkTaskViewColorTasksByContext.Checked = AppContext.Settings.Values.TaskView.ColorTasksByContext
            chkTaskViewColorTasksByStatus.Checked = AppContext.Settings.Values.TaskView.ColorTasksByStatus
            chkTaskViewColorTasksByType.Checked = AppContext.Settings.Values.TaskView.ColorTasksByType
        Else
            ' Without permission the stored values are ignored: all five coloring boxes are forced
            ' off and disabled, whatever they hold in settings.
            chkTaskViewColorTasksByStatus.Checked = False
            chkTaskViewColorTasksByStatus.Enabled = False
            chkTaskViewColorTasksByAssignedTo.Checked = False
            chkTaskViewColorTasksByAssignedTo.Enabled = False
            chkTaskViewColorTasksByContext.Checked = False
            chkTaskViewColorTasksByContext.Enabled = False
            chkTaskViewColorTasksByPriority.Checked = False
            chkTaskViewColorTasksByPriority.Enabled = False
            chkTaskViewColorTasksByType.Checked = False
            chkTaskViewColorTasksByType.Enabled = False
        End If

        ' Keep done tasks at the end
        chkTaskViewMoveDoneTasks.Checked = AppContext.Settings.Values.TaskView.MoveDoneTasksToEnd

        ' Keep done tasks selected
        chkTaskViewKeepDoneTasksSelected.Checked = AppContext.Settings.Values.TaskView.KeepDoneTasksSelected

        ' Load auto archive enabled
        ' Must set <cmbTaskViewAutoArchiveAge> items to correspond with the current archive age,
        ' otherwise the .SelectedValue won't work
        chkTaskViewAutoArchiveEnabled.Checked = AppServices.FeatureManager.SettingsOptionsTaskViewAutoArchiveEnabled
        ' The age combo is enabled only when auto-archive itself is on, using the same
        ' FeatureManager value that sets the checkbox.
        cmbTaskViewAutoArchiveAge.Enabled = AppServices.FeatureManager.SettingsOptionsTaskViewAutoArchiveEnabled

        ' Create list of valid ages
        Dim alValidAges As New List(Of Integer)
        ' The list of valid ages is rebuilt from whatever items the combo already holds. CType
        ' throws if any item is not a ComboItem.
        For Each oItem As Object In cmbTaskViewAutoArchiveAge.Items
            ' Each item's Value is converted with CInt so that Contains compares integers with the
            ' stored age.
            alValidAges.Add(CInt(CType(oItem, HotkeyFormatter.ComboItem).Value))
        Next
        ' A stored age that matches no combo item is not assigned directly. The fixed value 7 is
        ' selected instead.
        If alValidAges.Contains(AppContext.Settings.Values.TaskHandling.AutoArchive.Age) Then
            ' Load auto archive age
            cmbTaskViewAutoArchiveAge.SelectedValue = AppContext.Settings.Values.TaskHandling.AutoArchive.Age
        Else
            ' Invalid age - use default
            cmbTaskViewAutoArchiveAge.SelectedValue = 7
        End If

        ' Two-line display is a plain TaskView flag with no permission check.
        chkTaskViewTwoLineDisplay.Checked = AppContext.Settings.Values.TaskView.EnableTwoLineDisplayingOfTasks

        ' Backup initial auto archive setting for use in CancelOrRecoverSettings
        _changed = AppServices.FeatureManager.SettingsOptionsTaskViewAutoArchiveEnabled
        ' The age is read back from the combo after validation, so an invalid stored age is
        ' recorded as the value the combo actually took, not the raw setting.
        _pendingCount = CInt(cmbTaskViewAutoArchiveAge.SelectedValue)

        ' Roll over due date
        chkRollOverDueDate.Checked = AppContext.Settings.Values.TaskHandling.RollOverDueDate

        ' Load tree settings

        ' Font of tree
        lblTreeFontDetails.Text = AppContext.Settings.Values.Tree.FontName.ToString & ", " & AppContext.Settings.Values.Tree.FontSize.ToString() & "pt"
        ' The tree font uses the same split as the task view font: readable text in the label, and
        ' the descriptor from FormatFontDescriptor in the Tag.
        lblTreeFontDetails.Tag = Me.FormatFontDescriptor(AppContext.Settings.Values.Tree.FontSize, AppContext.Settings.Values.Tree.FontName)

        ' Foreground of tree
        lblTreeFontColorBox.BackColor = AppContext.Settings.Values.Tree.ForeColor

        ' Background color
        lblTreeBackColorBox.BackColor = AppContext.Settings.Values.Tree.BackColor

        ' Icon sizes
        Select Case AppContext.Settings.Values.Tree.IconSize
            ' Icon sizes map Small, Medium, Large and XLarge to indexes 0 through 3. Any other
            ' value leaves the combo unchanged.
            Case eOptions_Tree_IconSize.Small
                cmbTreeIconSize.SelectedIndex = 0
            Case eOptions_Tree_IconSize.Medium
                cmbTreeIconSize.SelectedIndex = 1
            Case eOptions_Tree_IconSize.Large
                cmbTreeIconSize.SelectedIndex = 2
            Case eOptions_Tree_IconSize.XLarge
                cmbTreeIconSize.SelectedIndex = 3
        End Select

        ' Other options
        chkTreeBoldToDoListsWithUndoneTasks.Checked = AppContext.Settings.Values.Tree.BoldItemsWithUndoneTasks
        ' These tree flags come straight from AppContext.Settings.
        chkTreeNumbers.Checked = AppContext.Settings.Values.Tree.DisplayNumbers
        chkShowMemoIndicators.Checked = AppContext.Settings.Values.Tree.ShowMemoIndicators
        chkShowSpreadSheetIndicators.Checked = AppContext.Settings.Values.Tree.ShowSpreadSheetIndicators
        ' This value is read from the tree model, not from AppContext.Settings, so it reflects the
        ' open database.
        chkTreeAZSort.Checked = DataModels.ModelTree.ReorderOnCompact()

        ' Default to pages layout for memos
        chkNotesPagesLayoutDefaultForMemos.Checked = AppContext.Settings.Values.Tree.UsePagesLayoutForMemosByDefault

        ' Load notes settings

        ' Font of notes
        lblNotesFontDetails.Text = AppContext.Settings.Values.Notes.FontName.ToString & ", " & AppContext.Settings.Values.Notes.FontSize.ToString() & "pt"
        ' The notes font label follows the same text and Tag pattern as the task view and tree
        ' fonts.
        lblNotesFontDetails.Tag = Me.FormatFontDescriptor(AppContext.Settings.Values.Notes.FontSize, AppContext.Settings.Values.Notes.FontName)

        ' Foreground of notes
        lblNotesFontColorBox.BackColor = AppContext.Settings.Values.Notes.ForeColor

        ' Background of notes
        lblNotesBackColorBox.BackColor = AppContext.Settings.Values.Notes.BackColor

        ' Enable tabs in notes
        chkNotesUseTabKey.Checked = AppContext.Settings.Values.Notes.AcceptTabs

        ' Enable ctrl-tab in notes editor
        chkNotesUseCtrlTabKey.Checked = AppContext.Settings.Values.Notes.AcceptCtrlTabs

        ' Paste with CTRL+V
        chkPastePlainText.Checked = AppContext.Settings.Values.Notes.PastePlainTextWithCtrlV

        ' Enable Mini-Toolbar
        chkEnableMiniToolbar.Checked = AppContext.Settings.Values.Notes.MiniToolbarEnabled

        ' Font of attachments
        lblAttachmentsFontDetails.Text = AppContext.Settings.Values.Attachments.FontName.ToString & ", " & AppContext.Settings.Values.Attachments.FontSize.ToString() & "pt"
        ' The attachments font is loaded the same way, with its own colors set below.
        lblAttachmentsFontDetails.Tag = Me.FormatFontDescriptor(AppContext.Settings.Values.Attachments.FontSize, AppContext.Settings.Values.Attachments.FontName)

        ' Foreground of attachments
        lblAttachmentsFontColorBox.BackColor = AppContext.Settings.Values.Attachments.ForeColor

        ' Background of attachments
        lblAttachmentsBackColorBox.BackColor = AppContext.Settings.Values.Attachments.BackColor

        ' Don't show warning before adding large files
        chkDontShowWarningForLargeAttachments.Checked = AppContext.Settings.Values.Attachments.DontShowWarningForLargeFiles

        ' Load file drop behavior
        rbAttachmentAskMe.Checked = AppContext.Settings.Values.Attachments.FileDropBehavior = eOptions_Attachments_FileDropBehavior.AskMe
        ' Each radio button gets the result of comparing the stored behavior with its own value,
        ' so exactly one is checked for a known value and none for an unknown one.
        rbAttachmentEmbed.Checked = AppContext.Settings.Values.Attachments.FileDropBehavior = eOptions_Attachments_FileDropBehavior.Embed
        rbAttachmentShortcut.Checked = AppContext.Settings.Values.Attachments.FileDropBehavior = eOptions_Attachments_FileDropBehavior.Link

        ' Load default values for new sticky notes
        lblStickyNotesColorBox.BackColor = AppContext.Settings.Values.StickyNotes.DefaultBackColor
        ' Default transparency, on-top, task notes and priority coloring for new sticky notes are
        ' copied one-to-one from StickyNotes settings.
        ncmbStickyNotesDefaultTransparency.Value = AppContext.Settings.Values.StickyNotes.DefaultTransparency
        chkStickyNotesAlwaysOnTopByDefault.Checked = AppContext.Settings.Values.StickyNotes.DefaultAlwaysOnTop
        chkStickyNotesShowTaskNotesByDefault.Checked = AppContext.Settings.Values.StickyNotes.DefaultShowTaskNotes
        chkStickyNotesColorBasedOnPriority.Checked = AppContext.Settings.Values.StickyNotes.ColorBasedOnTaskPriority

        ' The done-task behavior maps KeepStickyNoteOnTop, KeepStickyNoteAndFadeOut and
        ' CloseStickyNote to indexes 0, 1 and 2, so the combo must list them in that order.
        Select Case AppContext.Settings.Values.StickyNotes.WhenTaskWithStickyNoteIsSetDone
            Case eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone.KeepStickyNoteOnTop
                cmbStickyNotesWhenISetTaskWithStickyNoteAsDone.SelectedIndex = 0
            Case eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone.KeepStickyNoteAndFadeOut
                cmbStickyNotesWhenISetTaskWithStickyNoteAsDone.SelectedIndex = 1
            Case eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone.CloseStickyNote
                cmbStickyNotesWhenISetTaskWithStickyNoteAsDone.SelectedIndex = 2
        End Select

        ' Load reminders settings

        ' Always on top
        chkReminderAlwaysOnTop.Checked = AppContext.Settings.Values.Reminders.AlwaysOnTop

        ' Enable Presentation Mode detection
        uiInputReminderEnablePresentationMode.Checked = AppContext.Settings.Values.Reminders.EnableUserNotificationStateDetection

        ' Flash reminder window
        chkFlashReminderWindow.Checked = AppContext.Settings.Values.Reminders.FlashReminderWindow

        ' Play sound
        chkReminderSoundEnabled.Checked = AppContext.Settings.Values.Reminders.SoundEnabled

        ' Use custom sound file
        chkReminderCustomSound.Checked = AppContext.Settings.Values.Reminders.CustomSoundEnabled
        ' The custom sound file path is kept in the label's Tag, separate from the enable checkbox
        ' above.
        lblReminderCustomSoundFile.Tag = AppContext.Settings.Values.Reminders.CustomSoundFile

        ' Send email reminders by default
        chkSendEmailRemindersByDefault.Checked = AppContext.Settings.Values.Reminders.SendEmailRemindersByDefault

        ' Use due date reminders by default
        chkUseDueDateRemindersByDefault.Checked = AppContext.Settings.Values.Reminders.UseDueDateRemindersByDefault

        ' Setup checked/unchecked state based on what was chosen
        Me.UpdateReminderControlsState()

        ' Load when task with reminder is done
        Select Case AppContext.Settings.Values.Reminders.WhenTaskWithReminderIsSetDone
            ' KeepNote, KeepNoteFadeOut and CloseNote map to indexes 0 to 2. An unmatched value
            ' leaves the current selection.
            Case eOptions_Reminder_WhenTaskWithReminderIsSetDone.KeepNote
                cmbReminderWhenISetTaskWithReminderDone.SelectedIndex = 0
            Case eOptions_Reminder_WhenTaskWithReminderIsSetDone.KeepNoteFadeOut
                cmbReminderWhenISetTaskWithReminderDone.SelectedIndex = 1
            Case eOptions_Reminder_WhenTaskWithReminderIsSetDone.CloseNote
                cmbReminderWhenISetTaskWithReminderDone.SelectedIndex = 2
        End Select

        ' ... load show reminder for done tasks
        chkDontShowReminderForDoneTasks.Checked = AppContext.Settings.Values.Reminders.DontShowRemindersForDoneTasks

        ' ... load reminder sound configuration
        ncmbReminderSoundPauseSeconds.Value = AppContext.Settings.Values.Reminders.SoundPlayPauseSeconds
        ' The pause and repeat count for the reminder sound are loaded after the reminder
        ' controls' state update has run.
        ncmbReminderSoundTimes.Value = AppContext.Settings.Values.Reminders.SoundPlayTimes

        ' Load recurrence settings

        ' Load default due date type
        Select Case AppServices.FeatureManager.SettingsOptionsRecurrenceSetDueDate
            ' Only the matching radio button is set to True and none is cleared here. An unmatched
            ' mode leaves the group as it was before this call.
            Case RecurrenceDueDateMode.PreserveDuration
                rbRecurrenceDueDatePreserveDuration.Checked = True
            Case RecurrenceDueDateMode.CurrentDate
                rbRecurrenceDueDateCurrentDate.Checked = True
            Case RecurrenceDueDateMode.DateOfNextRecurrence
                rbRecurrenceDueDateNextRecurrence.Checked = True
            Case RecurrenceDueDateMode.DontChange
                rbRecurrenceDueDateNoChange.Checked = True
        End Select

        ' Load default checkboxes
        chkRecurrenceSetStartDate.Checked = oModelSettings.RecurrenceSetStartDate
        ' All recurrence flags come from the one model settings snapshot read at the start of the
        ' method, not from AppContext.
        chkRecurrenceClearCompletionDate.Checked = oModelSettings.RecurrenceClearCompletionDate
        chkRecurrenceClearPercentDone.Checked = oModelSettings.RecurrenceClearPercentDone
        chkRecurrenceClearTimeSpent.Checked = oModelSettings.RecurrenceClearTimeSpent
        chkRecurrenceDoNotApplyForJustNotifyMe.Checked = oModelSettings.RecurrenceDoNotApplyForJustRemindMe

        ' The subtask exclusion is loaded only under Subtasks permission. Otherwise the checkbox
        ' keeps its prior state.
        If (AppServices.FeatureManager.VerifyPermissions(eFeature.Subtasks)) Then
            chkRecurrenceDontApplyForSubtasks.Checked = oModelSettings.RecurrenceDoNotApplyForSubtasks
        End If

        ' Immediate recurrence is loaded whatever the permissions, unlike the subtask flag above.
        chkRecurrenceRecurImmediately.Checked = oModelSettings.RecurrenceApplyImmediate

        ' Load proxy and free-busy settings

        ' Proxy type
        rbProxyCustomProxy.Checked = AppContext.Settings.Values.FreeBusy.UseCustomProxy
        ' The two proxy radio buttons are set as complements, so exactly one is checked whatever
        ' the stored flag is.
        rbProxyDetectProxyAutomatically.Checked = Not (AppContext.Settings.Values.FreeBusy.UseCustomProxy)

        ' Host
        txtProxyHost.Text = AppContext.Settings.Values.FreeBusy.CustomProxySettings.Host

        ' Port
        txtProxyPort.Text = If(AppContext.Settings.Values.FreeBusy.CustomProxySettings.Port > 0, AppContext.Settings.Values.FreeBusy.CustomProxySettings.Port.ToString, (1080).ToString)

        ' Does authentication
        chkProxyAuthentication.Checked = AppContext.Settings.Values.FreeBusy.CustomProxySettings.RequiresAuthentication

        ' Username
        txtProxyUserName.Text = AppContext.Settings.Values.FreeBusy.CustomProxySettings.UserName

        ' Password
        txtProxyPassword.Text = HtmlUtil.Decode(AppContext.Settings.Values.FreeBusy.CustomProxySettings.Password)

        ' Domain
        txtProxyDomain.Text = AppContext.Settings.Values.FreeBusy.CustomProxySettings.Domain

        ' The authentication prompt flag sits under FreeBusy but outside CustomProxySettings, so
        ' it is loaded even when no custom proxy is used.
        chkDisableAuthenticationPrompt.Checked = AppContext.Settings.Values.FreeBusy.DisableAuthenticationPrompt

        ' Load all settings of subtasks if supported
        If AppServices.FeatureManager.VerifyPermissions(eFeature.Subtasks) Then

            ' Load enable feature
            chkSubTasksEnableFeature.Checked = AppContext.Settings.Values.Subtasks.Enabled

            ' Load prompts
            Select Case AppContext.Settings.Prompts(ePrompts.SetParentDone_SetChildrenDone)
                ' Every subtask prompt combo uses the same order: Yes_To_All is 0, Just_This_Time
                ' is 1 and No_Dont_Ask is 2. Any other stored answer leaves the combo unchanged.
                Case ePromptButton.Yes_To_All
                    cbSubtasksParentDone.SelectedIndex = 0
                Case ePromptButton.Just_This_Time
                    cbSubtasksParentDone.SelectedIndex = 1
                Case ePromptButton.No_Dont_Ask
                    cbSubtasksParentDone.SelectedIndex = 2
            End Select

            ' The parent-undone prompt is read from Prompts by its own key and uses the same
            ' three-way mapping.
            Select Case AppContext.Settings.Prompts(ePrompts.SetParentUndone_LeaveChildrenStatus)
                Case ePromptButton.Yes_To_All
                    cbSubtasksParentUndone.SelectedIndex = 0
                Case ePromptButton.Just_This_Time
                    cbSubtasksParentUndone.SelectedIndex = 1
                Case ePromptButton.No_Dont_Ask
                    cbSubtasksParentUndone.SelectedIndex = 2
            End Select

            ' The children-done prompt uses the same mapping, so this combo must list the answers
            ' in the same order.
            Select Case AppContext.Settings.Prompts(ePrompts.SetChildrenDone_SetParentDone)
                Case ePromptButton.Yes_To_All
                    cbSubtasksChildrenDone.SelectedIndex = 0
                Case ePromptButton.Just_This_Time
                    cbSubtasksChildrenDone.SelectedIndex = 1
                Case ePromptButton.No_Dont_Ask
                    cbSubtasksChildrenDone.SelectedIndex = 2
            End Select

            ' The fourth prompt combo follows the same pattern and order as the three before it.
            Select Case AppContext.Settings.Prompts(ePrompts.ParentDone_SetChildrenParentsUndone)
                Case ePromptButton.Yes_To_All
                    cbSubtasksChildrenUndone.SelectedIndex = 0
                Case ePromptButton.Just_This_Time
                    cbSubtasksChildrenUndone.SelectedIndex = 1
                Case ePromptButton.No_Dont_Ask
                    cbSubtasksChildrenUndone.SelectedIndex = 2
            End Select

            ' Load auto-compute settings
            chkSubtasksAutocomputePercentDone.Checked = AppContext.Settings.Values.Subtasks.AutocomputePercentDone
            ' The auto-compute flags are loaded only inside the Subtasks permission block. Without
            ' it these checkboxes keep their prior state.
            chkSubtasksAutocomputeTimeEstimate.Checked = AppContext.Settings.Values.Subtasks.AutocomputeTimeEstimate
            chkSubtasksAutoComputeDueDate.Checked = AppContext.Settings.Values.Subtasks.AutocomputeDueDate
            chkSubtasksAutoComputeStartDate.Checked = AppContext.Settings.Values.Subtasks.AutocomputeStartDate
            chkSubtasksAutoComputePriority.Checked = AppContext.Settings.Values.Subtasks.AutocomputePriority

        End If

        ' These three loaders run after every section above is filled, and before the work time
        ' values below.
        Me.LoadWeekNumbering()
        Me.LoadExtraOptions()
        Me.LoadAdvancedOptions()

        ' Load hours per work day
        uiInputHoursPerWorkDay.Value = Date.Today + oModelSettings.HoursPerWorkDayEffective

        ' Load work time start and end
        uiInputWorkTimeStart.Value = Date.Today + oModelSettings.WorkTimeEffective.Start
        ' Adding the stored TimeSpan to today's date turns it into a DateTime for the input. For
        ' example, 08:30 becomes today at 08:30, and only the time part carries the setting.
        uiInputWorkTimeEnd.Value = Date.Today + oModelSettings.WorkTimeEffective.End

    End Sub

End Class
