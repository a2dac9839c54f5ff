' Sets the main window's ribbon pages, menu actions and buttons to match the current edition,
' trial state and the feature and column permissions reported by AppServices.FeatureManager.
' Before any menu work it checks the calendar panel filtering mode against the allowed date
' columns and, if a required column is not allowed, switches the setting to a fallback mode. It
' then sets each command's visibility, its button style and its caption, which carries a tab and
' shortcut suffix only when the feature is available. It also prepares the spell checkers for
' notes and the scratch pad and shows or hides the notes table tools. All of this runs between
' RibbonControl.BeginUpdate and EndUpdate, then a chain of Adjust... methods runs, and the two
' sticky-note buttons are set last, after EndUpdate.
Option Strict On

Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraSpellChecker
Imports Tellenia.Stdlw
Imports Tellenia.Stdlw.Filters

Partial Class MainForm
    Inherits FormBase


#Region "Methods"

    ''' <summary>
    ''' Almost every visibility, style and caption is assigned outright from the current state, so
    ''' calling this again after the license or edition changes also restores items that were hidden
    ''' before. The contacts and priorities captions are the exception, because they are extended
    ''' with &amp;= instead of being rebuilt from a resource string.
    ''' </summary>
    Private Sub ApplyFeatureRestrictions()

        Logger.TraceMessage("Will deploy toolbars")
        ' Batches the ribbon changes below; the matching EndUpdate comes near the end, before the
        ' sticky-note buttons.
        RibbonControl.BeginUpdate()


        ' This button depends only on the session edition, not on the feature manager, and is
        ' shown only for the DailyToDoList edition.
        btnDownloadSTDLforDTDL.Visible = (AppContext2.Session.Edition = Tellenia.Stdlw.Licensing.StdlEdition.DailyToDoList)

        ' Trial licenses remove the separator before the first link of the download button; all
        ' other licenses start a new group there.
        If AppContext3.Instance.Licensing.License.IsTrial Then


            btnDownloadSTDLforDTDL.Links.Item(0).BeginGroup = False
        Else
            btnDownloadSTDLforDTDL.Links.Item(0).BeginGroup = True
        End If

        ' Set when the effective filtering mode needs a date column that the current permissions
        ' do not allow.
        Dim bResetFilter As Boolean

        bResetFilter = False

        ' Modes not listed here, such as DueDate, need no optional column and never trigger a
        ' reset.
        Select Case AppServices.FeatureManager.SettingsMainCalendarPanelFilteringModeEffective

            Case NavigatorFilteringMode.ChangeDate

                If Not AppServices.FeatureManager.IsEffectiveColumnAllowed(TaskColumns.eColumns.ChangeDate) Then _
                    bResetFilter = True

            Case NavigatorFilteringMode.CompletionDate

                If Not AppServices.FeatureManager.IsEffectiveColumnAllowed(TaskColumns.eColumns.CompletionDate) Then
                    bResetFilter = True
                End If


            Case NavigatorFilteringMode.CreationDate

                If Not AppServices.FeatureManager.IsEffectiveColumnAllowed(TaskColumns.eColumns.CreationDate) Then _
                    bResetFilter = True

            ' Both start-date based modes depend on the StartDate column alone.
            Case NavigatorFilteringMode.StartDate, NavigatorFilteringMode.StartBeforeDueBetween

                If Not AppServices.FeatureManager.IsEffectiveColumnAllowed(TaskColumns.eColumns.StartDate) Then _
                    bResetFilter = True

            ' A combined mode is reset when either of its optional columns is missing, even if the
            ' other one is allowed.
            Case NavigatorFilteringMode.StartDateOrDueDate, NavigatorFilteringMode.StartDateOrDueDateOrHideUntilDate

                If Not AppServices.FeatureManager.IsEffectiveColumnAllowed(TaskColumns.eColumns.StartDate) Then _
                    bResetFilter = True

                If Not AppServices.FeatureManager.IsEffectiveColumnAllowed(TaskColumns.eColumns.HideUntil) Then _
                    bResetFilter = True

            ' Both of these modes need only the HideUntil column; due dates are not checked here.
            Case NavigatorFilteringMode.HideUntilDate, NavigatorFilteringMode.DueDateOrHideUntilDate

                If Not AppServices.FeatureManager.IsEffectiveColumnAllowed(TaskColumns.eColumns.HideUntil) Then _
                    bResetFilter = True
        End Select

        ' The fallback keeps every optional column that is still allowed, so the new mode always
        ' passes the checks above. Example: the mode is CompletionDate, CompletionDate is not
        ' allowed, HideUntil is allowed and StartDate is not, so the setting becomes
        ' DueDateOrHideUntilDate. The new value is written to
        ' SettingsMainCalendarPanelFilteringMode, while the check above read the Effective
        ' property.
        If bResetFilter Then

            If AppServices.FeatureManager.IsEffectiveColumnAllowed(TaskColumns.eColumns.HideUntil) Then

                If AppServices.FeatureManager.IsEffectiveColumnAllowed(TaskColumns.eColumns.StartDate) Then
                    AppServices.FeatureManager.SettingsMainCalendarPanelFilteringMode = NavigatorFilteringMode.StartDateOrDueDateOrHideUntilDate
                Else
                    AppServices.FeatureManager.SettingsMainCalendarPanelFilteringMode = NavigatorFilteringMode.DueDateOrHideUntilDate
                End If

            Else

                If AppServices.FeatureManager.IsEffectiveColumnAllowed(TaskColumns.eColumns.StartDate) Then
                    AppServices.FeatureManager.SettingsMainCalendarPanelFilteringMode = NavigatorFilteringMode.StartDateOrDueDate
                Else
                    AppServices.FeatureManager.SettingsMainCalendarPanelFilteringMode = NavigatorFilteringMode.DueDate
                End If

            End If

        End If


        'Tools
        ActionsSyncMenu(eSyncMenuAction.Sync).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)
        ' All seven sync actions share the single Sync feature check for both Visible and Enabled,
        ' so they are always shown and hidden together.
        ActionsSyncMenu(eSyncMenuAction.DisableAutoSyncToggle).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)
        ActionsSyncMenu(eSyncMenuAction.LogOut).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)
        ActionsSyncMenu(eSyncMenuAction.InviteUser).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)
        ActionsSyncMenu(eSyncMenuAction.ManageDatabases).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)
        ActionsSyncMenu(eSyncMenuAction.OpenSyncGuide).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)
        ActionsSyncMenu(eSyncMenuAction.Unsync).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)

        ActionsSyncMenu(eSyncMenuAction.Sync).Enabled = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)
        ActionsSyncMenu(eSyncMenuAction.DisableAutoSyncToggle).Enabled = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)
        ActionsSyncMenu(eSyncMenuAction.LogOut).Enabled = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)
        ActionsSyncMenu(eSyncMenuAction.InviteUser).Enabled = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)
        ActionsSyncMenu(eSyncMenuAction.ManageDatabases).Enabled = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)
        ActionsSyncMenu(eSyncMenuAction.OpenSyncGuide).Enabled = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)
        ActionsSyncMenu(eSyncMenuAction.Unsync).Enabled = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)

        ' Menu file
        ActionsFileMenu(eFileMenuAction.ImportWizard).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.ImportWizard)
        ActionsFileMenu(eFileMenuAction.ImportFromLite).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.ImportFromOldSTDLLite)
        ActionsFileMenu(eFileMenuAction.ExportToSTDLO).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.ExportToSTDLO)
        ActionsFileMenu(eFileMenuAction.OpenCloudDatabase).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Sync)
        ActionsFileMenu(eFileMenuAction.ExportTreeToHTML).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Tree)
        ActionsFileMenu(eFileMenuAction.ImportFromTreeNotes).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.ManualImportFromTreeNotes1)
        ' The PowerToDoList and DailyToDoList imports are controlled by the session flags and
        ' edition, not by feature permissions.
        ActionsFileMenu(eFileMenuAction.ImportFromPowerToDoList).Visible = AppContext2.Session.IsStdl OrElse AppContext2.Session.IsStdlLite

        ActionsFileMenu(eFileMenuAction.ImportFromDailyToDoList).Visible = AppContext2.Session.IsStdl OrElse _
            AppContext2.Session.IsStdlLite OrElse _
            AppContext2.Session.Edition = Tellenia.Stdlw.Licensing.StdlEdition.DailyToDoList


        ' Single-line If: TaskCoach import is visible only when the session is Stdl or StdlLite.
        If AppContext2.Session.IsStdl OrElse _
           AppContext2.Session.IsStdlLite Then _
            ActionsFileMenu(eFileMenuAction.ImportFromTaskCoach).Visible = True _
                Else ActionsFileMenu(eFileMenuAction.ImportFromTaskCoach).Visible = False

        'menu lists or spreadsheets
        If Not AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Spreadsheets) Then
            ' The top-level and sub-spreadsheet commands are always switched together.
            ActionsToDoListMenu(eToDoListMenuAction.AddSpreadsheet).Visible = False
            ActionsToDoListMenu(eToDoListMenuAction.AddSubSpreadsheet).Visible = False
        Else
            ActionsToDoListMenu(eToDoListMenuAction.AddSpreadsheet).Visible = True
            ActionsToDoListMenu(eToDoListMenuAction.AddSubSpreadsheet).Visible = True
        End If

        'Help
        ActionsHelpMenu(eHelpMenuActions.Help).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.HelpFile)
        ActionsHelpMenu(eHelpMenuActions.QuickStartGuide).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.QuickStartGuide)
        ActionsHelpMenu(eHelpMenuActions.CheckForUpdates).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.CheckForUpdates)

        ActionsHelpMenu(eHelpMenuActions.HotkeyOverview).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.HelpFile)

        ' The help group is hidden only when both the help file and the quick start guide are
        ' unavailable; either one alone keeps it visible.
        If AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.HelpFile) = False And
            AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.QuickStartGuide) = False Then
            RibbonPageHelpGroupHelp.Visible = False
        Else
            RibbonPageHelpGroupHelp.Visible = True
        End If

        ' The upgrade entry appears only when upgrading is allowed and the first start is more
        ' than five days ago. With no recorded first start it stays hidden.
        If AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.UpgradableToSTDL) Then

            ' show menu if first start more than X days

            If AppContext.Settings.General.FirstStartDate.HasValue Then

                ' Example: six days after the first start DateDiff gives 6, which is more than 5,
                ' so the entry is shown; at exactly five days it stays hidden.
                If DateDiff(DateInterval.Day, AppContext.Settings.General.FirstStartDate.Value, Date.Now) > 5 Then
                    barBtnUpgradeToStdlInFileMenu.Visibility = BarItemVisibility.Always
                Else
                    barBtnUpgradeToStdlInFileMenu.Visibility = BarItemVisibility.Never
                End If

            Else
                barBtnUpgradeToStdlInFileMenu.Visibility = BarItemVisibility.Never
            End If

        Else
            barBtnUpgradeToStdlInFileMenu.Visibility = BarItemVisibility.Never


        End If

        ' Ribbon Page
        If AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.ViewMode) = False AndAlso
            AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.Filter) = False Then
            ' The View group stays visible if either view modes or filters are allowed.
            RibbonPageHomeGroupView.Visible = False
        Else
            RibbonPageHomeGroupView.Visible = True
        End If

        ' ViewMode
        Dim bEnabled As Boolean = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.ViewMode)
        ' These four view actions all follow the ViewMode permission.
        ActionsViewMenu(eViewMenuAction.View).Visible = bEnabled
        ActionsViewMenu(eViewMenuAction.ViewAllToDoLists).Visible = bEnabled
        ActionsViewMenu(eViewMenuAction.ViewSelectedToDoList).Visible = bEnabled
        ActionsViewMenu(eViewMenuAction.ViewSelectedToDoListAndSubLists).Visible = bEnabled
        ' The hidden-tasks toggle follows the HideUntil column, not ViewMode.
        ActionsViewMenu(eViewMenuAction.ToggleViewHiddenTasks).Visible = AppServices.FeatureManager.IsEffectiveColumnAllowed(TaskColumns.eColumns.HideUntil)

        RibbonPageViewGroupTasks.Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.TaskManagement)

        If AppServices.FeatureManager.IsFeatureEffectivelyAvailable(eFeature.QuickEdit) Then
            ' Captions use IsFeatureEffectivelyAvailable, while visibility uses
            ' IsEffectiveFeatureAllowed. The tab and platformGetCtrl() suffix is appended only
            ' when the feature is available; otherwise a separate resource string is used. The
            ' same pattern repeats for several commands below.
            uiTaskPane.barMnuMultiEditTask.Caption = RM.GetStringFromID(ResourceIDs.msg2163) & vbTab & ApplicationSettings.platformGetCtrl()
        Else
            uiTaskPane.barMnuMultiEditTask.Caption = RM.GetStringFromID(ResourceIDs.msg1422)
        End If

        ActionsTaskMenu(eTasksMenuAction.QuickEdit).Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.QuickEdit)
        ' The ribbon's Edit Task button offers the quick edit items in its drop-down only with QuickEdit.
        btnEditTask.ButtonStyle = If(AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.QuickEdit), BarButtonStyle.DropDown, BarButtonStyle.Default)

        'Manage tab
        RibbonPageManage.Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.TaskManagement)

        ' Home tab
        RibbonPageHome.Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.TaskManagement)

        ' Notes
        If AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.TaskManagement) Then
            ' Without task management the notes tab is relabelled with a different resource
            ' string.
            RibbonPageNotes.Text = RM.GetStringFromID(ResourceIDs.Notes)
        Else
            RibbonPageNotes.Text = RM.GetStringFromID(ResourceIDs.msg438)
        End If

        AdjustNotesRibbonTab()

        ' Manage-contacts
        If AppServices.FeatureManager.IsFeatureEffectivelyAvailable(eFeature.ManageContacts) Then
            btnManageContacts.Caption &= vbTab & ApplicationSettings.platformGetCtrl()

        End If

        ActionsManageMenu(eManageMenuAction.ManageContacts).Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.ManageContacts)

        ' Default Priorities Dialog
        If AppServices.FeatureManager.IsFeatureEffectivelyAvailable(eFeature.ManagePriorities) Then
            btnManagePriorities.Caption &= vbTab & ApplicationSettings.platformGetCtrl()
        End If

        ActionsManageMenu(eManageMenuAction.ManagePriorities).Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.ManagePriorities)

        'Print/export task item

        If AppServices.FeatureManager.IsFeatureEffectivelyAvailable(eFeature.PrintOrExportSingleTask) Then
            mnuPrintOrExportSelectedTasks.Caption = RM.GetStringFromID(ResourceIDs.msg907) & vbTab & ApplicationSettings.platformGetCtrl()
        Else
            mnuPrintOrExportSelectedTasks.Caption = RM.GetStringFromID(ResourceIDs.msg907)
        End If

        mnuPrintOrExportSelectedTasks.Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.PrintOrExportSingleTask)

        ' Clean Tasks Dialog
        Dim aCleanTasksDialog As New CleanTasksChecker

        If AppServices.FeatureManager.IsFeatureEffectivelyAvailable(eFeature.CleanTasks) Then
            btnCleanDoneTasks.Caption = RM.GetStringFromID(ResourceIDs.msg2190) & vbTab & ApplicationSettings.platformGetCtrl()
        Else
            btnCleanDoneTasks.Caption = RM.GetStringFromID(ResourceIDs.msg2168)
        End If

        ' Visibility of the clean-tasks dialog comes from CleanTasksChecker.IsVisible rather than
        ' a direct feature query, although the Manage tools group below uses the CleanTasks
        ' permission.
        ActionsEditMenu(eEditMenuAction.CleanTasksDialog).Visible = aCleanTasksDialog.IsVisible()

        RibbonPageGroupManageTools.Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.CleanTasks)


        If AppServices.FeatureManager.IsFeatureEffectivelyAvailable(eFeature.DeployableToUSB) Then
            barBtnDeployToUsb.Caption = RM.GetStringFromID(ResourceIDs.msg2212) & vbTab & ApplicationSettings.platformGetCtrl()
        Else
            barBtnDeployToUsb.Caption = RM.GetStringFromID(ResourceIDs.msg2247)
        End If

        ' Deploy to USB is visible when the feature is allowed, or in any Stdl session regardless
        ' of the permission.
        ActionsFileMenu(eFileMenuAction.DeployToUSB).Visible = (AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.DeployableToUSB) Or AppContext2.Session.IsStdl)

        ' Add Multiple Tasks
        If AppServices.FeatureManager.IsFeatureEffectivelyAvailable(eFeature.AddMultipleTasks) Then
            mnuAddMultipleTasks.Caption = RM.GetStringFromID(ResourceIDs.msg2284) & vbTab & ApplicationSettings.platformGetCtrl()
            uiTaskPane.taskViewMenuAddMulti.Caption = RM.GetStringFromID(ResourceIDs.msg2284) & vbTab & ApplicationSettings.platformGetCtrl()
            mnuAddMultipleTasks.Caption = RM.GetStringFromID(ResourceIDs.msg2284) & vbTab & ApplicationSettings.platformGetCtrl()
        Else
            mnuAddMultipleTasks.Caption = RM.GetStringFromID(ResourceIDs.msg1543)
            uiTaskPane.taskViewMenuAddMulti.Caption = RM.GetStringFromID(ResourceIDs.msg1543)
            mnuAddMultipleTasks.Caption = RM.GetStringFromID(ResourceIDs.msg1543)
        End If

        If AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.AddMultipleTasks) AndAlso AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.Subtasks) Then
            ' The drop-down arrow is offered only when both multiple tasks and subtasks are
            ' allowed, which is also the condition for the AddMultipleSubtasks action below.
            btnAddMultipleTasks.ButtonStyle = BarButtonStyle.DropDown
        Else
            btnAddMultipleTasks.ButtonStyle = BarButtonStyle.Default
        End If

        ActionsTaskMenu(eTasksMenuAction.AddMultipleTasks).Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.AddMultipleTasks)
        ActionsTaskMenu(eTasksMenuAction.AddMultipleTasksGlobal).Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.AddMultipleTasks)
        ActionsTaskMenu(eTasksMenuAction.AddMultipleSubtasks).Visible = (AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.AddMultipleTasks) And AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.Subtasks))

        ' Archive Dialog
        ActionsManageMenu(eManageMenuAction.ArchiveDialog).Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.Archive)

        If AppServices.FeatureManager.IsFeatureEffectivelyAvailable(eFeature.Archive) Then
            btnManageArchivedTasks.Caption = RM.GetStringFromID(ResourceIDs.msg2296) & vbTab & ApplicationSettings.platformGetCtrl()
        Else
            btnManageArchivedTasks.Caption = RM.GetStringFromID(ResourceIDs.msg2296)
        End If

        AdjustUndoRedoMenu()


        ActionsViewMenu(eViewMenuAction.ToggleCalendarPanel).Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.SmallCalendarPanel)

        ' The notes page needs NotesAdvanced and also either exactly one selected task or an
        ' already selected notes tab. With zero or several tasks selected and another tab active,
        ' it is hidden.
        RibbonPageNotes.Visible = (AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.NotesAdvanced) AndAlso (uiTaskPane.GetSelectedTasks().Count = 1 Or IsNotesTabSelected()))

        If (Not AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.MultiLevelListsInNotesAndMemos)) Then
            btnNotesMultiLevelList.Visible = False
        Else
            btnNotesMultiLevelList.Visible = True
        End If

        notesBarSpellCheck.Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.SpellChecker)
        btnNotesSpellcheck.Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.SpellChecker)
        ' The scratch pad window may not exist or may already be disposed, so it is touched only
        ' when MessageService reports a live instance. The same guard is used wherever the scratch
        ' pad appears below.
        If Not MessageService.IsNothingOrDisposed(OpenWindows.ScratchPad) Then
            OpenWindows.ScratchPad.notesBarSpellCheckerMenu.Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.SpellChecker)
        End If


        '   Initialize Dictionary
        If AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.SpellChecker) Then

            ' The saved dictionary language is accepted if it is the ignore-all constant or one of
            ' the dictionaries available to the notes spell checker.
            If AppContext.Settings.Notes.SpellChecker.DefaultDictionary.Language = Const_WordsIgnoreAll OrElse notesHelper.SpellChecker.AvailableDictionaries.Contains(AppContext.Settings.Notes.SpellChecker.DefaultDictionary.Language) Then
                ApplySpellCheckLanguage(AppContext.Settings.Notes.SpellChecker.DefaultDictionary.Language)
            Else
                ' The notification text is built from two resource strings with the rejected
                ' language placed between them.
                MessageService.GetNotifier(Me).ShowInformationNotification(RM.GetStringFromID(ResourceIDs.msg2285) & AppContext.Settings.Notes.SpellChecker.DefaultDictionary.Language & RM.GetStringFromID(ResourceIDs.msg2286), Nothing)

                ' The stored setting itself is changed to the ignore-all constant, so the rejected
                ' language is not tried again on later calls.
                AppContext.Settings.Notes.SpellChecker.DefaultDictionary.Language = Const_WordsIgnoreAll
                ApplySpellCheckLanguage(Const_WordsIgnoreAll)
            End If

            Dim IsHunOneDictCreated As Boolean

            IsHunOneDictCreated = False

            ' Only an exact HunspellDictionary type counts; a subclass would fail the Is
            ' comparison. The loop stops at the first match.
            For Each dic As ISpellCheckerDictionary In SpellChecker.Dictionaries
                If dic.GetType() Is GetType(HunspellDictionary) Then
                    IsHunOneDictCreated = True
                    Exit For
                End If
            Next

            ' With a Hunspell dictionary present, both the notes and the scratch pad checkers are
            ' bound to the form's SpellChecker.
            If IsHunOneDictCreated Then
                notesHelper.SpellChecker.Initialize(SpellChecker)

                If Not MessageService.IsNothingOrDisposed(OpenWindows.ScratchPad) Then
                    OpenWindows.ScratchPad.xpnlScratchPad.SpellChecker.Initialize(SpellChecker)
                End If
            Else
                ' With no Hunspell dictionary, both checkers are initialized with Nothing and an
                ' error is shown.
                notesHelper.SpellChecker.Initialize(Nothing)

                If Not MessageService.IsNothingOrDisposed(OpenWindows.ScratchPad) Then
                    OpenWindows.ScratchPad.xpnlScratchPad.SpellChecker.Initialize(Nothing)
                End If

                Logger.ShowError(RM.GetStringFromID(ResourceIDs.msg1811), Nothing)

            End If

        Else
            ' When spell checking is not allowed, both checkers are initialized with Nothing, and
            ' no error is shown.
            notesHelper.SpellChecker.Initialize(Nothing)

            If Not MessageService.IsNothingOrDisposed(OpenWindows.ScratchPad) Then
                OpenWindows.ScratchPad.xpnlScratchPad.SpellChecker.Initialize(Nothing)
            End If
        End If

        ' The date/time insert button begins a new group only when the table group beside it is
        ' hidden. This keeps a separator in the Insert group in both layouts.
        If AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.TablesInNotes) Then

            ' Links that are not BarButtonItemLink are skipped, and the loop stops at the first
            ' link whose item is the date/time button.
            For Each rpgnotesBarItemLink As Object In RibbonPageGroupNotesInsert.ItemLinks

                Dim btnNotesBarItem As BarButtonItemLink = TryCast(rpgnotesBarItemLink, BarButtonItemLink)

                If btnNotesBarItem IsNot Nothing Then
                    If btnNotesBarItem.Item Is btnNotesInsertDateTime Then
                        btnNotesBarItem.BeginGroup = False
                        Exit For
                    End If
                End If

            Next

            btngroupNotesInsertTable.Visibility = BarItemVisibility.Always

        Else

            For Each rpgnotesBarItemLink As Object In RibbonPageGroupNotesInsert.ItemLinks

                Dim btnNotesBarItem As BarButtonItemLink = TryCast(rpgnotesBarItemLink, BarButtonItemLink)

                If btnNotesBarItem IsNot Nothing Then
                    If btnNotesBarItem.Item Is btnNotesInsertDateTime Then
                        btnNotesBarItem.BeginGroup = True
                        Exit For
                    End If
                End If

            Next

            btngroupNotesInsertTable.Visibility = BarItemVisibility.Never
        End If


        ' Disable Recurrence
        ActionsTaskMenu(eTasksMenuAction.QEDisableRecurrence).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Recurrence)

        ' This runs after the earlier assignment made with IsEffectiveFeatureAllowed, so the
        ' result of IsFeatureEffectivelyAllowed is the one that stays.
        ActionsTaskMenu(eTasksMenuAction.AddMultipleTasksGlobal).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.AddMultipleTasks)


        ActionsTaskMenu(eTasksMenuAction.PrintTask).Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.PrintOrExportSingleTask)


        'Tasks tab
        If AppServices.FeatureManager.IsFeatureEffectivelyAvailable(eFeature.Filter) Then
            btnManageFilters.Caption = RM.GetStringFromID(ResourceIDs.msg1421) & vbTab & ApplicationSettings.platformGetCtrl()
        Else
            btnManageFilters.Caption = RM.GetStringFromID(ResourceIDs.msg1421)
        End If

        ActionsManageMenu(eManageMenuAction.ManageFilters).Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.Filter)

        ActionsViewMenu(eViewMenuAction.FilterMenu).Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.Filter)

        uxTaskInfoPanel.AdjustFieldsAccordingToPrintMode()

        'attachments
        RibbonPageAttachments.Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Attachments)
        btnShowAttachments.Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Attachments)

        ' The ribbon-adjust methods run while updates are still suspended, after all the
        ' feature-based visibility above has been set.
        AdjustSpecialFilterToRibbon()

        AdjustShowAttachmentsToRibbon()


        AdjustCalendarToRibbon()

        AdjustQuickAccessToRibbon()

        AdjuxtViewTasksPrintOptionsToRibbon()

        AdjustNotesToRibbonTab()

        AdjustRecurrencePanelToRibbon()

        AdjustToolsToRibbon()

        ' The find-tasks window is adjusted only if it is open and not disposed.
        If Not MessageService.IsNothingOrDisposed(OpenWindows.FindTasks) Then OpenWindows.FindTasks.AdjuxtFindTasksSettings()

        uiTaskPane.Grid.AdjustTaskPaneLayout()

        ' The trial warning is not considered while the form is still loading, or when the
        ' Licensing feature is not allowed.
        If Not IsLoading AndAlso AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Licensing) Then

            ' The timer is enabled only when AdjustTrialWarningTip returns True; otherwise it is
            ' left as it is.
            If AdjustTrialWarningTip() Then

                tmrShowFrmTrial.Enabled = True

            End If

        End If

        AdjustStdlLightToRibbon()

        Logger.TraceMessage("Will end deploying toolbars")
        ' Closes the batch opened by BeginUpdate. Every Adjust... call above must stay before this
        ' line so it runs inside the batch.
        RibbonControl.EndUpdate()

        ' These sticky-note assignments run after EndUpdate, outside the ribbon update batch.
        btnTaskStickyNote.Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.StickyNotes)

        uiTaskPane.barBtnStickyNote.Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.StickyNotes)

    End Sub


#End Region

End Class
