' Copies the options dialog's controls into the application's settings and runs the dialog's
' button and closing actions. SaveSettings writes most values into AppContext.Settings.Options
' inside a BeginUpdate/EndUpdate bracket. Some values go instead to AppServices.FeatureManager,
' DataModels.ModelSettings or a RecurrenceSettings object, which is handed to SettingsSaver.Save
' last. Sections tied to a feature are written only when FeatureManager.HasFeature reports it, so
' hidden features keep their earlier values. FormClosingArchiveDoneTasks reads the auto-archive
' values that SaveSettings writes, and UpdateNavigatorFilteringEnabled sets the Enabled flag that
' SaveSettings checks before saving the filtering mode.
Imports System.Globalization
Imports Tellenia
Imports Tellenia.Stdlw
Imports Tellenia.Stdlw.Filters
Imports Tellenia.Utils

Partial Friend Class OptionsForm
    Inherits OptionsFormBase

    ''' <summary>
    ''' Saves settings
    ''' </summary>
    Public Sub SaveSettings()
        'General
        AppContext.Settings.Helper.BeginUpdate()

        '=============================================================
        'Model
        '=============================================================
        Dim Settings As RecurrenceSettings = DataModels.ModelSettings.GetRecurrenceSettings()

        ' Reads the label's Tag rather than its displayed text, and assigns it straight to the
        ' main form's DefaultDatabase property instead of the options object.
        AppContext2.frmMainInstance.DefaultDatabase = lblDefaultDatabaseFile.Tag.ToString()

        '-------------------------------------------------------------
        'Behavior
        '-------------------------------------------------------------
        AppContext.Settings.Options.General.ExclusiveDatabaseAccess = chkLockDatabaseFile.Checked
        ' This and every later HasFeature check leave the stored value untouched when the feature
        ' is absent, even though the dialog's control still has a state.
        If (AppServices.FeatureManager.HasFeature(eFeature.CheckForUpdates)) Then
            ' Only reached when the feature is present.
            AppContext.Settings.Options.General.CheckForUpdates = chkAutomaticUpdates.Checked
        End If

        ' In a portable installation the startup type and start-minimized values are not written
        ' at all, so they keep whatever was stored before.
        If (Not AppContext2.Session.IsPortableInstallation) Then
            If (chkAutomaticallyStartWithWindows.Checked) Then
                ' The one checkbox sets a two-way choice: checked gives AutomaticAll and unchecked
                ' gives Manual, so no other startup type can come from this dialog.
                AppContext.Settings.Options.General.StartupType = eOptions_General_StartupType.AutomaticAll
            Else
                AppContext.Settings.Options.General.StartupType = eOptions_General_StartupType.Manual
            End If
            ' Saved only in the same non-portable branch as the startup type.
            AppContext.Settings.Options.General.StartupMinimized = chkMinimized.Checked
        End If
        ' These hide-behavior flags are saved whatever the installation type.
        AppContext.Settings.Options.General.CloseButtonHides = chkCloseButtonHides.Checked
        AppContext.Settings.Options.General.MinimizeButtonHides = chkMinimizeButtonHides.Checked
        ' Written to EscapeKeyHides.
        AppContext.Settings.Options.General.EscapeKeyHides = chkEscapeHidesSTDL.Checked
        ' Saved outside the portable-installation check, unlike the startup type.
        AppContext.Settings.Options.General.HideOnWindowsStartup = chkHideOnWindowsStartup.Checked
        ' The modifiers combo's SelectedValue is an integer bit set, and each bit goes to one
        ' HotkeyInfo argument: bit 2 to the second, bit 1 to the third, bit 4 to the fourth, bit 8
        ' to the fifth. For example, a value of 6 gives True, False, True, False. HotkeyFormatter
        ' then turns the HotkeyInfo into the stored string.
        AppContext.Settings.Options.General.ShowHotkeyString = HotkeyFormatter.CreateStringFromHotkey(New HotkeyInfo(cmbShowHotkey.SelectedValue,
                                                       (CInt(cmbShowHotkeyModifiers.SelectedValue) And 2) = 2,
                                                       (CInt(cmbShowHotkeyModifiers.SelectedValue) And 1) = 1,
                                                       (CInt(cmbShowHotkeyModifiers.SelectedValue) And 4) = 4,
                                                       (CInt(cmbShowHotkeyModifiers.SelectedValue) And 8) = 8))
        ' The hotkey string is stored even when this checkbox is off, so turning the hotkey back
        ' on later restores the same keys.
        AppContext.Settings.Options.General.ShowHotkeyUsed = chkUseShowHotkey.Checked
        If (AppServices.FeatureManager.HasFeature(eFeature.TaskManagement)) Then
            ' Uses the same bit layout as the show hotkey: bit 2 goes to the second argument, bit
            ' 1 to the third, bit 4 to the fourth and bit 8 to the fifth.
            AppContext.Settings.Options.General.AddTaskHotkeyString = HotkeyFormatter.CreateStringFromHotkey(New HotkeyInfo(cmbAddTaskHotkey.SelectedValue,
                                                           (CInt(cmbAddTaskHotkeyModifiers.SelectedValue) And 2) = 2,
                                                           (CInt(cmbAddTaskHotkeyModifiers.SelectedValue) And 1) = 1,
                                                           (CInt(cmbAddTaskHotkeyModifiers.SelectedValue) And 4) = 4,
                                                           (CInt(cmbAddTaskHotkeyModifiers.SelectedValue) And 8) = 8))
            ' Saved separately from the string, as for the show hotkey.
            AppContext.Settings.Options.General.AddTaskHotkeyUsed = chkUseAddTaskHotkey.Checked
            ' Uses the same bit-to-argument mapping again, this time on the selected-text hotkey's
            ' own modifiers combo.
            AppContext.Settings.Options.General.CreateTaskFromSelectedTextHotkeyString = HotkeyFormatter.CreateStringFromHotkey(New HotkeyInfo(cmbCreateTaskFromSelectedTextHotkey.SelectedValue,
                                                           (CInt(cmbCreateTaskFromSelectedTextHotkeyModifiers.SelectedValue) And 2) = 2,
                                                           (CInt(cmbCreateTaskFromSelectedTextHotkeyModifiers.SelectedValue) And 1) = 1,
                                                           (CInt(cmbCreateTaskFromSelectedTextHotkeyModifiers.SelectedValue) And 4) = 4,
                                                           (CInt(cmbCreateTaskFromSelectedTextHotkeyModifiers.SelectedValue) And 8) = 8))
            ' Saved only under the TaskManagement feature, like the other task hotkeys.
            AppContext.Settings.Options.General.CreateTaskFromSelectedTextHotkeyUsed = chkUseCreateTaskFromSelectedTextHotkey.Checked
            ' This flag goes through DataModels.ModelSettings as a method call rather than into
            ' the options object.
            DataModels.ModelSettings.GlobalHotkeyUseSameToDoListForNewTasks(chkGlobalHotkeyUseSameToDoListForNewTasks.Checked)
        End If
        ' The sticky-notes hotkey is saved only when the StickyNotes feature is present.
        If (AppServices.FeatureManager.HasFeature(eFeature.StickyNotes)) Then
            ' Same bit-to-argument mapping as the other hotkeys, applied to the sticky-notes
            ' modifiers combo.
            AppContext.Settings.Options.General.ShowHideStickyNotesHotkeyString = HotkeyFormatter.CreateStringFromHotkey(New HotkeyInfo(cmbStickyNotesHotkey.SelectedValue,
                                                           (CInt(cmbStickyNotesHotkeyModifiers.SelectedValue) And 2) = 2,
                                                           (CInt(cmbStickyNotesHotkeyModifiers.SelectedValue) And 1) = 1,
                                                           (CInt(cmbStickyNotesHotkeyModifiers.SelectedValue) And 4) = 4,
                                                           (CInt(cmbStickyNotesHotkeyModifiers.SelectedValue) And 8) = 8))
            ' Saved next to its hotkey string.
            AppContext.Settings.Options.General.ShowHideStickyNotesHotkeyUsed = chkUseStickyNotesHotkey.Checked
        End If

        '-------------------------------------------------------------
        'Task view
        '-------------------------------------------------------------
        If (AppServices.FeatureManager.HasFeature(eFeature.TaskManagement)) Then
            ' Maps list positions to date values by index, so the combo's item order must match
            ' this table. For example, index 3 gives Fri and index 10 gives LastDayOfMonth. An
            ' index outside 0–10, such as -1 when nothing is selected, matches no Case and leaves
            ' DueDate unchanged.
            Select Case (cmbNewTasksDueDateDefaultValues.SelectedIndex)
                Case 0
                    ' Index 0, the first entry.
                    AppContext.Settings.Options.Defaults.NewTasks.DueDate = eOptions_NewTasks_DateValues.Empty
                Case 1
                    ' Index 1.
                    AppContext.Settings.Options.Defaults.NewTasks.DueDate = eOptions_NewTasks_DateValues.Today
                Case 2
                    ' Index 2.
                    AppContext.Settings.Options.Defaults.NewTasks.DueDate = eOptions_NewTasks_DateValues.Tomorrow
                Case 3
                    ' Index 3.
                    AppContext.Settings.Options.Defaults.NewTasks.DueDate = eOptions_NewTasks_DateValues.Fri
                Case 4
                    ' Index 4.
                    AppContext.Settings.Options.Defaults.NewTasks.DueDate = eOptions_NewTasks_DateValues.Sat
                Case 5
                    ' Index 5.
                    AppContext.Settings.Options.Defaults.NewTasks.DueDate = eOptions_NewTasks_DateValues.Sun
                Case 6
                    ' Index 6.
                    AppContext.Settings.Options.Defaults.NewTasks.DueDate = eOptions_NewTasks_DateValues.Mon
                Case 7
                    ' Index 7.
                    AppContext.Settings.Options.Defaults.NewTasks.DueDate = eOptions_NewTasks_DateValues.Tue
                Case 8
                    ' Index 8.
                    AppContext.Settings.Options.Defaults.NewTasks.DueDate = eOptions_NewTasks_DateValues.Wed
                Case 9
                    ' Index 9.
                    AppContext.Settings.Options.Defaults.NewTasks.DueDate = eOptions_NewTasks_DateValues.Thu
                Case 10
                    ' Index 10, the last mapped entry.
                    AppContext.Settings.Options.Defaults.NewTasks.DueDate = eOptions_NewTasks_DateValues.LastDayOfMonth
            End Select
            ' Uses the same index table as the due date, so both combos must list the same entries
            ' in the same order. An unmatched index leaves StartDate unchanged.
            Select Case (cmbNewTasksStartDateDefaultValues.SelectedIndex)
                Case 0
                    ' Index 0.
                    AppContext.Settings.Options.Defaults.NewTasks.StartDate = eOptions_NewTasks_DateValues.Empty
                Case 1
                    ' Index 1.
                    AppContext.Settings.Options.Defaults.NewTasks.StartDate = eOptions_NewTasks_DateValues.Today
                Case 2
                    ' Index 2.
                    AppContext.Settings.Options.Defaults.NewTasks.StartDate = eOptions_NewTasks_DateValues.Tomorrow
                Case 3
                    ' Index 3.
                    AppContext.Settings.Options.Defaults.NewTasks.StartDate = eOptions_NewTasks_DateValues.Fri
                Case 4
                    ' Index 4.
                    AppContext.Settings.Options.Defaults.NewTasks.StartDate = eOptions_NewTasks_DateValues.Sat
                Case 5
                    ' Index 5.
                    AppContext.Settings.Options.Defaults.NewTasks.StartDate = eOptions_NewTasks_DateValues.Sun
                Case 6
                    ' Index 6.
                    AppContext.Settings.Options.Defaults.NewTasks.StartDate = eOptions_NewTasks_DateValues.Mon
                Case 7
                    ' Index 7.
                    AppContext.Settings.Options.Defaults.NewTasks.StartDate = eOptions_NewTasks_DateValues.Tue
                Case 8
                    ' Index 8.
                    AppContext.Settings.Options.Defaults.NewTasks.StartDate = eOptions_NewTasks_DateValues.Wed
                Case 9
                    ' Index 9.
                    AppContext.Settings.Options.Defaults.NewTasks.StartDate = eOptions_NewTasks_DateValues.Thu
                Case 10
                    ' Index 10.
                    AppContext.Settings.Options.Defaults.NewTasks.StartDate = eOptions_NewTasks_DateValues.LastDayOfMonth
            End Select

            ' These defaults are written through DataModels.ModelSettings with the matching model
            ' collections, so they are only saved while a repository is open. Otherwise they keep
            ' their previous values.
            If (DataAccess.DbManager.IsRepositoryOpen) Then
                ' Each SetDefaultId call pairs a model collection with the settings column that
                ' holds that default, using the Id from the combo's selected tag.
                DataModels.ModelSettings.SetDefaultId(DataModels.ModelPriorities, SettingsEntity.ColumnIndex.DefaultPriorityGuid2, cmbNewTasksPriorityDefaultValue.GetSelectedTag().Id)
                ' Status default: the ModelStatuses collection paired with the DefaultStatusGuid2
                ' column.
                DataModels.ModelSettings.SetDefaultId(DataModels.ModelStatuses, SettingsEntity.ColumnIndex.DefaultStatusGuid2, cmbNewTasksStatusDefaultValue.GetSelectedTag().Id)
                ' Assigned-to default: the ModelContacts collection paired with the
                ' DefaultContactGuid2 column.
                DataModels.ModelSettings.SetDefaultId(DataModels.ModelContacts, SettingsEntity.ColumnIndex.DefaultContactGuid2, cmbNewTasksAssignedToDefaultValue.GetSelectedTag().Id)
                ' Type and context are stored twice: by Id through SetDefaultId and by Text
                ' through their own setters. The tag is read once into a local so both calls use
                ' the same selection.
                Dim TypeInfo As BarItemTag = cmbNewTasksTypeDefaultValue.GetSelectedTag()
                ' Writes the type Id.
                DataModels.ModelSettings.SetDefaultId(DataModels.ModelTypes, SettingsEntity.ColumnIndex.DefaultTypeGuid2, TypeInfo.Id)
                ' Writes the type text from the same tag.
                DataModels.ModelSettings.SetDefaultType(TypeInfo.Text)
                ' Read once into a local for the same reason as the type tag.
                Dim ContextInfo As BarItemTag = cmbNewTasksContextDefaultValue.GetSelectedTag()
                DataModels.ModelSettings.SetDefaultId(DataModels.ModelContexts, SettingsEntity.ColumnIndex.DefaultContextGuid2, ContextInfo.Id)
                ' Writes the context text.
                DataModels.ModelSettings.SetDefaultContext(ContextInfo.Text)
                ' Saved only inside the open-repository branch, with the other task defaults.
                DataModels.ModelSettings.SetDefaultTimeEstimate(tmbNewTasksTimeEstimateDefaultValue.Value)
            End If
        End If
        ' Font name and size are both read from the details label's Tag through helper methods.
        AppContext.Settings.Options.TaskView.FontName = Me.GetFontNameFromTag(lblTaskViewFontDetails)
        ' Read from the same Tag as the font name.
        AppContext.Settings.Options.TaskView.FontSize = Me.GetFontSizeFromTag(lblTaskViewFontDetails)
        ' Colors are taken from the swatch labels' BackColor, which holds the chosen color.
        AppContext.Settings.Options.TaskView.ForeColor = lblTaskViewFontColorBox.BackColor
        ' Read from the back-color swatch label.
        AppContext.Settings.Options.TaskView.BackColor = lblTaskViewBackColorBox.BackColor
        ' The percent-done color is stored whether or not its use flag below is on.
        AppContext.Settings.Options.TaskView.PercentDoneColor = lblTaskViewPercentDoneColorBox.BackColor
        ' Saved separately from the color itself.
        AppContext.Settings.Options.TaskView.PercentDoneColorUsed = chkTaskViewPercentDoneColorUsed.Checked
        ' Saved without any feature check.
        AppContext.Settings.Options.TaskView.ShowGridLines = chkTaskViewShowGridlines.Checked
        ' Saved without any feature check.
        AppContext.Settings.Options.TaskView.SingleClickEditing = chkTaskViewSingleClickEditing.Checked
        ' Saved without any feature check.
        AppContext.Settings.Options.TaskView.StrikeoutDoneTasks = uiInputStrikeoutDoneTasks.Checked
        ' One checkbox drives ColorDueDates, although the control's name covers both due dates and
        ' start dates.
        AppContext.Settings.Options.TaskView.ColorDueDates = chkTaskViewColorDueDatesAndStartDates.Checked
        ' The coloring flags are saved only when the TaskColoring feature is present.
        If (AppServices.FeatureManager.HasFeature(eFeature.TaskColoring)) Then
            ' Coloring by priority.
            AppContext.Settings.Options.TaskView.ColorTasksByPriority = chkTaskViewColorTasksByPriority.Checked
            ' Coloring by assigned-to.
            AppContext.Settings.Options.TaskView.ColorTasksByAssignedTo = chkTaskViewColorTasksByAssignedTo.Checked
            ' Coloring by context.
            AppContext.Settings.Options.TaskView.ColorTasksByContext = chkTaskViewColorTasksByContext.Checked
            ' Coloring by status.
            AppContext.Settings.Options.TaskView.ColorTasksByStatus = chkTaskViewColorTasksByStatus.Checked
            ' Coloring by type.
            AppContext.Settings.Options.TaskView.ColorTasksByType = chkTaskViewColorTasksByType.Checked
        End If
        ' Saved without any feature check.
        AppContext.Settings.Options.TaskView.MoveDoneTasksToEnd = chkTaskViewMoveDoneTasks.Checked
        ' Saved without any feature check.
        AppContext.Settings.Options.TaskView.KeepDoneTasksSelected = chkTaskViewKeepDoneTasksSelected.Checked
        ' The auto-archive on/off flag lives on FeatureManager, while the age below lives in the
        ' options object. FormClosingArchiveDoneTasks reads both.
        AppServices.FeatureManager.SettingsOptionsTaskViewAutoArchiveEnabled = chkTaskViewAutoArchiveEnabled.Checked
        ' SelectedValue is assigned directly, so the conversion to the Age property's type happens
        ' at run time.
        AppContext.Settings.Options.Tasks.AutoArchive.Age = cmbTaskViewAutoArchiveAge.SelectedValue
        ' A disabled checkbox is skipped, so the stored two-line setting keeps its previous value.
        If (chkTaskViewTwoLineDisplay.Enabled) Then
            ' Only reached when the checkbox is enabled.
            AppContext.Settings.Options.TaskView.EnableTwoLineDisplayingOfTasks = chkTaskViewTwoLineDisplay.Checked
        End If
        ' Saved without any feature check.
        AppContext.Settings.Options.Tasks.RollOverDueDate = chkRollOverDueDate.Checked

        '-------------------------------------------------------------
        'Tree
        '-------------------------------------------------------------
        AppContext.Settings.Options.Tree.FontName = Me.GetFontNameFromTag(lblTreeFontDetails)
        ' Read from the same Tag as the tree font name above.
        AppContext.Settings.Options.Tree.FontSize = Me.GetFontSizeFromTag(lblTreeFontDetails)
        ' Read from the tree's font-color swatch label.
        AppContext.Settings.Options.Tree.ForeColor = lblTreeFontColorBox.BackColor
        ' Read from the tree's back-color swatch label.
        AppContext.Settings.Options.Tree.BackColor = lblTreeBackColorBox.BackColor
        ' These four independent checks map indexes 0–3 to Small, Medium, Large and ExtraLarge.
        ' Any other index leaves IconSize unchanged.
        If (cmbTreeIconSize.SelectedIndex = 0) Then
            ' Index 0.
            AppContext.Settings.Options.Tree.IconSize = eOptions_Tree_IconSize.Small
        End If
        ' Separate check, not an ElseIf.
        If (cmbTreeIconSize.SelectedIndex = 1) Then
            ' Index 1.
            AppContext.Settings.Options.Tree.IconSize = eOptions_Tree_IconSize.Medium
        End If
        ' Separate check.
        If (cmbTreeIconSize.SelectedIndex = 2) Then
            ' Index 2.
            AppContext.Settings.Options.Tree.IconSize = eOptions_Tree_IconSize.Large
        End If
        ' Separate check.
        If (cmbTreeIconSize.SelectedIndex = 3) Then
            ' Index 3, the last mapped entry.
            AppContext.Settings.Options.Tree.IconSize = eOptions_Tree_IconSize.ExtraLarge
        End If
        ' Saved without any feature check.
        AppContext.Settings.Options.Tree.BoldItemsWithUndoneTasks = chkTreeBoldToDoListsWithUndoneTasks.Checked
        ' Tree numbering is saved only when the TreeNumbers feature is present.
        If (AppServices.FeatureManager.HasFeature(eFeature.TreeNumbers)) Then
            ' Only reached when the feature is present.
            AppContext.Settings.Options.Tree.DisplayNumbers = chkTreeNumbers.Checked
        End If
        ' Saved without any feature check.
        AppContext.Settings.Options.Tree.ShowMemoIndicators = chkShowMemoIndicators.Checked
        ' Saved without any feature check.
        AppContext.Settings.Options.Tree.ShowSpreadSheetIndicators = chkShowSpreadSheetIndicators.Checked

        ' SetTreeAutoSort is called only when the checkbox differs from the tree's current state,
        ' so saving with no change makes no call.
        If (DataModels.ModelTree.IsTreeAutoSort() <> chkTreeAZSort.Checked) Then
            ' Passes Nothing as the second argument.
            DataModels.ModelTree.SetTreeAutoSort(chkTreeAZSort.Checked, Nothing)
        End If

        ' Saved under Tree, although the checkbox is named for notes.
        AppContext.Settings.Options.Tree.UsePagesLayoutForMemosByDefault = chkNotesPagesLayoutDefaultForMemos.Checked

        '-------------------------------------------------------------
        'Notes
        '-------------------------------------------------------------
        AppContext.Settings.Options.Notes.FontName = Me.GetFontNameFromTag(lblNotesFontDetails)
        ' Read from the same Tag as the notes font name.
        AppContext.Settings.Options.Notes.FontSize = Me.GetFontSizeFromTag(lblNotesFontDetails)
        ' Read from the notes font-color swatch label.
        AppContext.Settings.Options.Notes.ForeColor = lblNotesFontColorBox.BackColor
        ' Read from the notes back-color swatch label.
        AppContext.Settings.Options.Notes.BackColor = lblNotesBackColorBox.BackColor
        ' The Tab and Ctrl+Tab flags are saved independently of each other.
        AppContext.Settings.Options.Notes.AcceptTabs = chkNotesUseTabKey.Checked
        ' Written to AcceptCtrlTabs.
        AppContext.Settings.Options.Notes.AcceptCtrlTabs = chkNotesUseCtrlTabKey.Checked
        ' Saved without any feature check.
        AppContext.Settings.Options.Notes.PastePlainTextWithCtrlV = chkPastePlainText.Checked
        ' Saved without any feature check.
        AppContext.Settings.Options.Notes.MiniToolbarEnabled = chkEnableMiniToolbar.Checked

        '-------------------------------------------------------------
        'Attachmements
        '-------------------------------------------------------------
        If (AppServices.FeatureManager.HasFeature(eFeature.Attachments)) Then
            ' The whole attachments section is saved only with the Attachments feature, including
            ' its font and colors.
            AppContext.Settings.Options.Attachments.FontName = Me.GetFontNameFromTag(lblAttachmentsFontDetails)
            ' Read from the same Tag as the attachments font name.
            AppContext.Settings.Options.Attachments.FontSize = Me.GetFontSizeFromTag(lblAttachmentsFontDetails)
            ' Read from the attachments font-color swatch label.
            AppContext.Settings.Options.Attachments.ForeColor = lblAttachmentsFontColorBox.BackColor
            ' Read from the attachments back-color swatch label.
            AppContext.Settings.Options.Attachments.BackColor = lblAttachmentsBackColorBox.BackColor
            ' Saved inside the Attachments feature branch.
            AppContext.Settings.Options.Attachments.DontShowWarningForLargeFiles = chkDontShowWarningForLargeAttachments.Checked

            ' The first checked radio button wins. If none is checked, FileDropBehavior keeps its
            ' previous value.
            If (rbAttachmentAskMe.Checked) Then
                ' Ask choice.
                AppContext.Settings.Options.Attachments.FileDropBehavior = eOptions_Attachments_FileDropBehavior.Ask
            ElseIf (rbAttachmentEmbed.Checked) Then
                ' Embed choice.
                AppContext.Settings.Options.Attachments.FileDropBehavior = eOptions_Attachments_FileDropBehavior.Embed
            ElseIf (rbAttachmentShortcut.Checked) Then
                ' The shortcut button maps to the Link value.
                AppContext.Settings.Options.Attachments.FileDropBehavior = eOptions_Attachments_FileDropBehavior.Link
            End If
        End If

        '-------------------------------------------------------------
        'Sticky Notes
        '-------------------------------------------------------------
        AppContext.Settings.Options.StickyNotes.DefaultBackColor = lblStickyNotesColorBox.BackColor
        ' Convert.ToInt32 rounds a fractional value to the nearest integer, sending exact halves
        ' to the even neighbour: 2.5 gives 2 and 3.5 gives 4.
        AppContext.Settings.Options.StickyNotes.DefaultTransparency = Convert.ToInt32(ncmbStickyNotesDefaultTransparency.Value)
        ' Saved without any feature check.
        AppContext.Settings.Options.StickyNotes.DefaultAlwaysOnTop = chkStickyNotesAlwaysOnTopByDefault.Checked
        ' Saved without any feature check.
        AppContext.Settings.Options.StickyNotes.DefaultShowTaskNotes = chkStickyNotesShowTaskNotesByDefault.Checked
        ' Saved without any feature check.
        AppContext.Settings.Options.StickyNotes.ColorBasedOnTaskPriority = chkStickyNotesColorBasedOnPriority.Checked
        ' Index 0 gives KeepSticky, 1 gives DeleteSticky and 2 gives HideSticky. Any other index
        ' leaves the setting unchanged.
        Select Case (cmbStickyNotesWhenISetTaskWithStickyNoteAsDone.SelectedIndex)
            Case 0
                ' Index 0.
                AppContext.Settings.Options.StickyNotes.WhenTaskWithStickyNoteIsSetDone = eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone.KeepSticky
            Case 1
                ' Index 1.
                AppContext.Settings.Options.StickyNotes.WhenTaskWithStickyNoteIsSetDone = eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone.DeleteSticky
            Case 2
                ' Index 2.
                AppContext.Settings.Options.StickyNotes.WhenTaskWithStickyNoteIsSetDone = eOptions_StickyNotes_WhenTaskWithStickyNoteIsSetDone.HideSticky
        End Select

        '-------------------------------------------------------------
        'Reminders
        '-------------------------------------------------------------
        AppContext.Settings.Options.Reminders.AlwaysOnTop = chkReminderAlwaysOnTop.Checked
        ' The presentation-mode checkbox sets EnableUserNotificationStateDetection.
        AppContext.Settings.Options.Reminders.EnableUserNotificationStateDetection = uiInputReminderEnablePresentationMode.Checked
        ' Saved without any feature check.
        AppContext.Settings.Options.Reminders.FlashReminderWindow = chkFlashReminderWindow.Checked
        ' Saved without any feature check.
        AppContext.Settings.Options.Reminders.SoundEnabled = chkReminderSoundEnabled.Checked
        ' The custom-sound flag and file are stored independently of SoundEnabled.
        AppContext.Settings.Options.Reminders.CustomSoundEnabled = chkReminderCustomSound.Checked
        ' The sound file path comes from the label's Tag, not its displayed text.
        AppContext.Settings.Options.Reminders.CustomSoundFile = lblReminderCustomSoundFile.Tag.ToString()
        ' Saved only when the TaskMailing feature is present.
        If (AppServices.FeatureManager.HasFeature(eFeature.TaskMailing)) Then
            ' Only reached when the feature is present.
            AppContext.Settings.Options.Reminders.SendEmailRemindersByDefault = chkSendEmailRemindersByDefault.Checked
        End If
        ' Saved without any feature check.
        AppContext.Settings.Options.Reminders.UseDueDateRemindersByDefault = chkUseDueDateRemindersByDefault.Checked

        ' Same index layout as the sticky-note choice: 0 keeps, 1 deletes, 2 hides. Other indexes
        ' change nothing.
        Select Case (cmbReminderWhenISetTaskWithReminderDone.SelectedIndex)
            Case 0
                ' Index 0.
                AppContext.Settings.Options.Reminders.WhenTaskWithReminderIsSetDone = eOptions_Reminder_WhenTaskWithReminderIsSetDone.KeepReminder
            Case 1
                ' Index 1.
                AppContext.Settings.Options.Reminders.WhenTaskWithReminderIsSetDone = eOptions_Reminder_WhenTaskWithReminderIsSetDone.DeleteReminder
            Case 2
                ' Index 2.
                AppContext.Settings.Options.Reminders.WhenTaskWithReminderIsSetDone = eOptions_Reminder_WhenTaskWithReminderIsSetDone.HideReminder
        End Select
        ' Saved without any feature check.
        AppContext.Settings.Options.Reminders.DontShowRemindersForDoneTasks = chkDontShowReminderForDoneTasks.Checked
        ' Converted with the same rounding as the transparency value.
        AppContext.Settings.Options.Reminders.SoundPlayPauseSeconds = Convert.ToInt32(ncmbReminderSoundPauseSeconds.Value)
        ' Converted with the same rounding as the transparency value.
        AppContext.Settings.Options.Reminders.SoundPlayTimes = Convert.ToInt32(ncmbReminderSoundTimes.Value)

        '-------------------------------------------------------------
        'Recurrence
        '-------------------------------------------------------------
        If (rbRecurrenceDueDateCurrentDate.Checked) Then
            ' The due-date mode goes to FeatureManager, not to the Settings object used for the
            ' other recurrence flags.
            AppServices.FeatureManager.SettingsOptionsRecurrenceSetDueDate = Recurrences.RecurrenceDueDateMode.CurrentDate
        ElseIf (rbRecurrenceDueDateNextRecurrence.Checked) Then
            ' Next-recurrence button.
            AppServices.FeatureManager.SettingsOptionsRecurrenceSetDueDate = Recurrences.RecurrenceDueDateMode.DateOfNextRecurrence
        ElseIf (rbRecurrenceDueDateNoChange.Checked) Then
            ' No-change button.
            AppServices.FeatureManager.SettingsOptionsRecurrenceSetDueDate = Recurrences.RecurrenceDueDateMode.DontChange
        Else
            ' The fallback: when none of the three buttons is checked, PreserveDuration is stored,
            ' so this mode never depends on its own radio button.
            AppServices.FeatureManager.SettingsOptionsRecurrenceSetDueDate = Recurrences.RecurrenceDueDateMode.PreserveDuration
        End If
        ' These flags go into the RecurrenceSettings object read at the start, which is only
        ' persisted by SettingsSaver.Save at the end.
        Settings.RecurrenceSetStartDate = chkRecurrenceSetStartDate.Checked
        ' Written into the same RecurrenceSettings object.
        Settings.RecurrenceClearCompletionDate = chkRecurrenceClearCompletionDate.Checked
        ' Written into the same RecurrenceSettings object.
        Settings.RecurrenceClearPercentDone = chkRecurrenceClearPercentDone.Checked
        ' Written into the same RecurrenceSettings object.
        Settings.RecurrenceClearTimeSpent = chkRecurrenceClearTimeSpent.Checked
        ' The control is named for notify-me, while the setting is named for remind-me.
        Settings.RecurrenceDoNotApplyForJustRemindMe = chkRecurrenceDoNotApplyForJustNotifyMe.Checked
        ' The subtask exclusion is saved only when the Subtasks feature is present.
        If (AppServices.FeatureManager.HasFeature(eFeature.Subtasks)) Then
            ' Only reached when the feature is present.
            Settings.RecurrenceDoNotApplyForSubtasks = chkRecurrenceDontApplyForSubtasks.Checked
        End If
        ' Written into the same RecurrenceSettings object.
        Settings.RecurrenceApplyImmediate = chkRecurrenceRecurImmediately.Checked

        '-------------------------------------------------------------
        'Internet
        '-------------------------------------------------------------
        AppContext.Settings.Options.Internet.UseCustomProxy = rbProxyCustomProxy.Checked
        ' The custom proxy details are stored even when UseCustomProxy is off.
        AppContext.Settings.Options.Internet.CustomProxy.Host = txtProxyHost.Text
        ' Val reads the leading numeric part of the trimmed text: "8080" and "8080x" both give
        ' 8080, and "abc" gives 0. The Double result is then converted to Integer.
        Dim Port As Integer = Val(txtProxyPort.Text.Trim())
        ' A zero or negative port becomes 1080. For example, an empty box gives 0 and so 1080, and
        ' "-5" also gives 1080.
        AppContext.Settings.Options.Internet.CustomProxy.Port = If(Port <= 0, 1080, Port)
        ' Stored with the other proxy details.
        AppContext.Settings.Options.Internet.CustomProxy.RequiresAuthentication = chkProxyAuthentication.Checked
        ' Stored as typed.
        AppContext.Settings.Options.Internet.CustomProxy.UserName = txtProxyUserName.Text
        ' The password is stored in the form returned by HtmlUtil.SimplyEncodeString, not as
        ' typed.
        AppContext.Settings.Options.Internet.CustomProxy.Password = HtmlUtil.SimplyEncodeString(txtProxyPassword.Text)
        ' Stored as typed.
        AppContext.Settings.Options.Internet.CustomProxy.Domain = txtProxyDomain.Text
        ' Saved without any feature check.
        AppContext.Settings.Options.Internet.DisableAuthenticationPrompt = chkDisableAuthenticationPrompt.Checked

        '-------------------------------------------------------------
        'Subtasks
        '-------------------------------------------------------------
        If (AppServices.FeatureManager.HasFeature(eFeature.Subtasks)) Then
            ' Every subtask setting, including the four prompt choices, is saved only with the
            ' Subtasks feature.
            AppContext.Settings.Options.Subtasks.Enabled = chkSubTasksEnableFeature.Checked

            ' Each of these combos maps index 0 to Yes, 1 to No and 2 to Ask in the Prompts table,
            ' keyed by the matching ePrompts value. Other indexes leave the stored prompt answer
            ' unchanged.
            Select Case (cbSubtasksParentDone.SelectedIndex)
                Case 0
                    ' Index 0.
                    AppContext.Settings.Prompts(ePrompts.PromptOnSubtasksParentDone) = ePromptButton.Yes
                Case 1
                    ' Index 1.
                    AppContext.Settings.Prompts(ePrompts.PromptOnSubtasksParentDone) = ePromptButton.No
                Case 2
                    ' Index 2.
                    AppContext.Settings.Prompts(ePrompts.PromptOnSubtasksParentDone) = ePromptButton.Ask
            End Select
            ' Same mapping, for the parent-undone prompt.
            Select Case (cbSubtasksParentUndone.SelectedIndex)
                Case 0
                    ' Index 0.
                    AppContext.Settings.Prompts(ePrompts.PromptOnSubtasksParentUndone) = ePromptButton.Yes
                Case 1
                    ' Index 1.
                    AppContext.Settings.Prompts(ePrompts.PromptOnSubtasksParentUndone) = ePromptButton.No
                Case 2
                    ' Index 2.
                    AppContext.Settings.Prompts(ePrompts.PromptOnSubtasksParentUndone) = ePromptButton.Ask
            End Select
            ' Same mapping, for the children-done prompt.
            Select Case (cbSubtasksChildrenDone.SelectedIndex)
                Case 0
                    ' Index 0.
                    AppContext.Settings.Prompts(ePrompts.PromptOnSubtasksChildrenDone) = ePromptButton.Yes
                Case 1
                    ' Index 1.
                    AppContext.Settings.Prompts(ePrompts.PromptOnSubtasksChildrenDone) = ePromptButton.No
                Case 2
                    ' Index 2.
                    AppContext.Settings.Prompts(ePrompts.PromptOnSubtasksChildrenDone) = ePromptButton.Ask
            End Select
            ' Same mapping, for the children-undone prompt.
            Select Case (cbSubtasksChildrenUndone.SelectedIndex)
                Case 0
                    ' Index 0.
                    AppContext.Settings.Prompts(ePrompts.PromptOnSubtasksChildrenUndone) = ePromptButton.Yes
                Case 1
                    ' Index 1.
                    AppContext.Settings.Prompts(ePrompts.PromptOnSubtasksChildrenUndone) = ePromptButton.No
                Case 2
                    ' Index 2.
                    AppContext.Settings.Prompts(ePrompts.PromptOnSubtasksChildrenUndone) = ePromptButton.Ask
            End Select

            ' Saved inside the Subtasks feature branch.
            AppContext.Settings.Options.Subtasks.AutocomputePercentDone = chkSubtasksAutocomputePercentDone.Checked
            ' Saved inside the Subtasks feature branch.
            AppContext.Settings.Options.Subtasks.AutocomputeTimeEstimate = chkSubtasksAutocomputeTimeEstimate.Checked

            ' Saved inside the Subtasks feature branch.
            AppContext.Settings.Options.Subtasks.AutocomputeDueDate = chkSubtasksAutoComputeDueDate.Checked
            ' Saved inside the Subtasks feature branch.
            AppContext.Settings.Options.Subtasks.AutocomputeStartDate = chkSubtasksAutoComputeStartDate.Checked
            ' Saved inside the Subtasks feature branch.
            AppContext.Settings.Options.Subtasks.AutocomputePriority = chkSubtasksAutoComputePriority.Checked
        End If

        '-------------------------------------------------------------
        'Scheduler
        '-------------------------------------------------------------
        If (AppServices.FeatureManager.HasFeature(eFeature.Scheduler)) Then
            ' Only the time-of-day part of the picker's value is kept.
            Settings.WorkTimeStart = uiInputWorkTimeStart.Value.TimeOfDay
            ' An end time of 00:00 is stored as 24 hours, so a day from 08:00 to 00:00 ends at the
            ' end of the day rather than before it starts.
            Settings.WorkTimeEnd = If(uiInputWorkTimeEnd.Value.TimeOfDay = TimeSpan.Zero, TimeSpan.FromHours(24), uiInputWorkTimeEnd.Value.TimeOfDay)
            ' A Nothing selection casts to an empty CalendarWeekRule? rather than failing.
            Settings.WeekRule = DirectCast(uiInputWeekNumbering.SelectedValue, CalendarWeekRule?)
        End If

        ' A Nothing tuple leaves both work-amount settings unchanged. An empty Item2 leaves only
        ' the format flag unchanged.
        Dim ValueFormat As Tuple(Of TimeSpanUnit, Boolean?, String) = GetWorkUnitsMaximumUnit()
        If (ValueFormat IsNot Nothing) Then
            ' Item1 holds the maximum unit.
            AppContext.Settings.Options.General.WorkAmountMaximumUnit = ValueFormat.Item1
            If (ValueFormat.Item2.HasValue) Then
                ' Written only when Item2 has a value.
                AppContext.Settings.Options.General.FormatWorkAmountToWorkUnits = ValueFormat.Item2.Value
            End If
        End If
        ' Saved outside the Scheduler check, so it is written even without that feature. For
        ' example, a picker showing 08:30 stores 8.5 hours.
        Settings.HoursPerWorkDay = uiInputHoursPerWorkDay.Value.TimeOfDay

        '-------------------------------------------------------------
        'Calendar
        '-------------------------------------------------------------
        AppServices.FeatureManager.SettingsMainCalendarPanelIsFilteringEnabled = Not uiInputNavigatorFilteringDisabled.Checked
        ' The mode is saved only while its combo is enabled, and UpdateNavigatorFilteringEnabled
        ' disables the combo whenever filtering is turned off.
        If (uiInputNavigatorFilteringMode.Enabled) Then
            ' The selected value is cast directly to NavigatorFilteringMode.
            AppServices.FeatureManager.SettingsMainCalendarPanelFilteringMode = DirectCast(uiInputNavigatorFilteringMode.SelectedValue, NavigatorFilteringMode)
        End If

        ' Closes the bracket opened at the start. Nothing is wrapped in Try/Finally, so an
        ' exception earlier in the method skips both this call and the save below.
        AppContext.Settings.Helper.EndUpdate()
        ' Persists the RecurrenceSettings object changed in the recurrence, scheduler and work-day
        ' steps, and runs only after the options bracket is closed.
        SettingsSaver.Save(Settings)
    End Sub

    ''' <summary>
    ''' Both download buttons call EmailUtil.OpenLink with the text of string table entry 18215.
    ''' </summary>
    Private Sub OpenHelp(sender As Object, e As EventArgs) Handles btnDownload2.Click, btnDownload.Click
        ' The link text is looked up at click time.
        EmailUtil.OpenLink(StringTable.GetString(18215))
    End Sub

    ''' <summary>
    ''' Both purchase buttons start FeatureManager.Purchase with an empty ActivationResult? and
    ''' Nothing, and the result is not read afterwards.
    ''' </summary>
    Private Sub ResetFilter(sender As Object, e As EventArgs) Handles btnPurchase2.Click, btnPurchase.Click
        ' Starts as Nothing.
        Dim Result As ActivationResult? = Nothing
        AppServices.FeatureManager.Purchase(Result, Nothing)
    End Sub

    ''' <summary>
    ''' Runs only when the dialog closes with OK and auto-archive is on. It reads the values
    ''' SaveSettings writes, so it reflects this dialog's choices only if SaveSettings ran before
    ''' closing.
    ''' </summary>
    Private Sub FormClosingArchiveDoneTasks(sender As Object, e As FormClosingEventArgs)
        ' Any other DialogResult skips the archive step.
        If (Me.DialogResult = DialogResult.OK) Then
            ' Reads the flag that SaveSettings writes to FeatureManager.
            If (AppServices.FeatureManager.SettingsOptionsTaskViewAutoArchiveEnabled) Then
                ' Starts as False and is set to True by either condition below.
                Dim ArchiveNow As Boolean = False
                ' When _changed is False, archiving always runs.
                If (Not _changed) Then
                    ' First case: _changed is False.
                    ArchiveNow = True
                ElseIf (AppContext.Settings.Options.Tasks.AutoArchive.Age < _pendingCount) Then
                    ArchiveNow = True
                End If
                ' Only reached when one of the two conditions held.
                If (ArchiveNow) Then
                    ' The Using block disposes the wait form even if archiving throws.
                    Using WaitForm As New ArchiveWaitForm()
                        ' The wait form is shown with this dialog as owner before archiving
                        ' starts.
                        WaitForm.ShowWait(ArchiveWaitForm.eWaitTypes.ArchivingDoneTasks, Me)
                        ' Archiving runs on the calling thread while the wait form is shown.
                        DataModels.ModelTasks.ArchiveDoneTasks(Nothing)
                        ' Closed after ArchiveDoneTasks returns.
                        WaitForm.Close()
                    End Using
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the mode combo's Enabled state opposite to the disable checkbox, which SaveSettings
    ''' relies on when deciding whether to save the mode.
    ''' </summary>
    Private Sub UpdateNavigatorFilteringEnabled(sender As Object, e As EventArgs) Handles uiInputNavigatorFilteringDisabled.CheckedChanged
        ' Checked means disabled, so the combo is enabled only when the box is clear.
        uiInputNavigatorFilteringMode.Enabled = Not uiInputNavigatorFilteringDisabled.Checked
    End Sub

    ''' <summary>
    ''' Hands the encrypt button straight to EncryptDatabase.
    ''' </summary>
    Private Sub HandleFirstSectionChanged(sender As Object, e As EventArgs) Handles btnEncryptDatabase.Click
        ' No checks are made here before the call.
        Me.EncryptDatabase()
    End Sub

    ''' <summary>
    ''' Hands the remove-encryption button straight to RemoveEncryption.
    ''' </summary>
    Private Sub HandleSecondSectionChanged(sender As Object, e As EventArgs) Handles btnEncryptRemoveEncryption.Click
        ' No checks are made here before the call.
        Me.RemoveEncryption()
    End Sub

    ''' <summary>
    ''' Pairs a filtering mode with a label made from its columns' display names, joined by the
    ''' separator in string table entry 74380. A single column gives just its name with no
    ''' separator.
    ''' </summary>
    Private Shared Function CreateFilterColumnsPair(r As Tuple(Of NavigatorFilteringMode?, IList(Of TaskColumns.eColumns))) As LabelledPair(Of NavigatorFilteringMode?, String)
        ' The column list is mapped through GetColumnDisplayName and turned into an array before
        ' joining.
        Return New LabelledPair(Of NavigatorFilteringMode?, String)(r.Item1, String.Join(StringTable.GetString(74380), r.Item2.Select(AddressOf GetColumnDisplayName).ToArray()))
    End Function

    ''' <summary>
    ''' Looks the column up in DataModels.ModelColumns and returns its DisplayName.
    ''' </summary>
    Private Shared Function GetColumnDisplayName(c As TaskColumns.eColumns) As String
        ' The lookup runs again on each call.
        Return DataModels.ModelColumns.GetColumn(c).DisplayName
    End Function

    ''' <summary>
    ''' True when the unit equals the stored maximum unit and either Item2 is empty or equals the
    ''' stored format flag. For example, (Hours, Nothing, label) matches whenever the stored unit is
    ''' Hours, whatever the flag.
    ''' </summary>
    Private Shared Function MatchesWorkAmountSetting(u As Tuple(Of TimeSpanUnit, Boolean?, String)) As Boolean
        ' Item2 is checked for a value before it is compared with the stored format flag.
        Return u.Item1 = AppContext.Settings.Options.General.WorkAmountMaximumUnit AndAlso
               (Not u.Item2.HasValue OrElse u.Item2.Value = AppContext.Settings.Options.General.FormatWorkAmountToWorkUnits)
    End Function

    Partial Friend Class EnableState
        ''' <summary>
        ''' Same tuple shape that GetWorkUnitsMaximumUnit returns and MatchesWorkAmountSetting
        ''' takes: unit, optional format flag, text.
        ''' </summary>
        Public UnitSetting As Tuple(Of TimeSpanUnit, Boolean?, String)
        Public HasInterval As Boolean
    End Class

End Class
