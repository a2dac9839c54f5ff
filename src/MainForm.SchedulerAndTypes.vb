' Connects task pane events, ribbon tooltips and scheduler ribbon buttons to view changes and
' scheduler commands on the main form, and declares the form's nested helper types. Every
' view-switch button goes through SetActiveViewType, which checks that the scheduler feature is
' available and then either changes uiTaskPane.ActiveViewType or refreshes the current view.
' Navigation and zoom buttons run the scheduler's built-in commands directly, and toggle buttons
' copy their Down state into the scheduler's ViewOptions. Result events from the task pane trigger
' RefreshTaskView(False, Nothing, Nothing). RefreshSuspensionScope pairs SuspendRefresh with
' ResumeRefresh so a Using block can suspend refreshes around a batch of changes.
#Region "Usings"
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraScheduler

Imports Tellenia.Stdlw
Imports Tellenia.Stdlw.Tasks.UI

Imports Message = Tellenia.STDL.Texts
#End Region

Partial Class MainForm

    Inherits FormBase

#Region "Event Handlers"

    ''' <summary>
    ''' Chooses tooltip content by what is under the pointer: the paste button, the sync-state
    ''' header, the notes font group, or the ribbon expand/collapse item. The paste case does not
    ''' return, so the checks after it still run for that link.
    ''' </summary>
    Private Sub ShowRibbonToolTip(sender As Object, e As ToolTipControllerShowEventArgs) _
        Handles ToolTipControllerMain.BeforeShow

        ' Needed because the last check calls GetType on SelectedObject, which would throw on
        ' Nothing.
        If e.SelectedObject Is Nothing Then
            Exit Sub
        End If

        Dim buttonLink As BarButtonItemLink = TryCast(e.SelectedObject, BarButtonItemLink)
        If buttonLink IsNot Nothing Then

            ' Matches by item name rather than by reference. The paste tip is rebuilt just before
            ' it is assigned, so it reflects the state at the moment of hovering.
            If buttonLink.Item.Name = btnPaste.Name Then
                UpdatePasteSuperTip()
                e.SuperTip = btnPaste.SuperTip
            End If

        End If

        Dim link As BarItemLink = TryCast(e.SelectedObject, BarItemLink)
        If link IsNot Nothing AndAlso link.LinkedObject Is btngroupHeaderSyncState Then

            ' The label's Tag carries the current sync state. Without it no content can be built,
            ' so the default tip is left unchanged.
            If lblSyncState.Tag Is Nothing Then
                Exit Sub
            End If
            Dim syncState As TaskItemState = CType(lblSyncState.Tag, TaskItemState)
            ' Clears first so the title and content replace the existing items instead of being
            ' appended to them.
            e.SuperTip.Items.Clear()
            e.SuperTip.Items.AddTitle(lblSyncState.Caption)
            e.SuperTip.Items.Add(getToolTipContent(syncState))
            Return
        End If

        If e.SelectedObject Is RibbonPageGroupNotesFont Then
            e.ToolTipType = ToolTipType.SuperTip
            ' Gives the tip the form's active skin so it matches the rest of the window.
            e.SuperTip.LookAndFeel.SetSkinStyle(LookAndFeel.ActiveSkinName)
            Return
        End If

        ' Compares exact types, so a subclass of the expand/collapse link would not get this
        ' custom tip. The tip is a title, the main hint, a separator, then an alternative hint.
        If e.SelectedObject.GetType Is GetType(DevExpress.XtraBars.InternalItems.RibbonExpandCollapseItemLink) Then
            e.SuperTip.Items.Clear()
            e.SuperTip.Items.AddTitle(Message.CollapseMenu_MenuTitle)
            Dim linkTooltip As New ToolTipItem
            linkTooltip.Text = Message.CollapseMenu_Tip
            e.SuperTip.Items.Add(linkTooltip)
            e.SuperTip.Items.AddSeparator()
            Dim linkTooltipAlt As New ToolTipItem
            linkTooltipAlt.Text = Message.CollapseMenu_Tip_Alt
            e.SuperTip.Items.Add(linkTooltipAlt)
        End If

    End Sub

    ''' <summary>
    ''' Refreshes with the same arguments as the load and single-task handlers below.
    ''' </summary>
    Private Sub RefreshAfterSettingsChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTaskPane.TasksResulted
        RefreshTaskView(False, Nothing, Nothing)
    End Sub

    Private Sub SelectSchedulerPage(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTaskPane.CalendarButtonClicked
        RibbonControl.SelectedPage = RibbonPageScheduler
    End Sub

    Private Sub RefreshViewOnLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTaskPane.CategoriesResulted
        RefreshTaskView(False, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Does nothing while no repository is open. Otherwise it refreshes the selected task before
    ''' the whole task view.
    ''' </summary>
    Private Sub RefreshIfRepositoryOpen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTaskPane.TaskResulted

        If Not DataAccess.DbManager.IsRepositoryOpen Then Exit Sub
        Me.RefreshSelectedTask()
        RefreshTaskView(False, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Runs whenever the task pane gains focus and records it as the focused panel.
    ''' </summary>
    Private Sub ApplyDefaultSchedule(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTaskPane.Enter
        SetFocusedPanel(FocusedPanel.TaskPane)
    End Sub

#Region "Scheduler"

    Private Sub SwitchToGridView(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionViewGrid.ItemClick

        SetActiveViewType(TaskPaneViewType.Grid)

    End Sub

    Private Sub SwitchToDayView(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionViewDay.ItemClick

        SetActiveViewType(TaskPaneViewType.Day)

    End Sub

    Private Sub SwitchToWorkWeekView(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionViewWorkWeek.ItemClick

        SetActiveViewType(TaskPaneViewType.WorkWeek)

    End Sub

    Private Sub SwitchToFullWeekView(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionViewWeek.ItemClick

        SetActiveViewType(TaskPaneViewType.FullWeek)

    End Sub

    Private Sub SwitchToMonthView(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionViewMonth.ItemClick

        SetActiveViewType(TaskPaneViewType.Month)

    End Sub

    Private Sub SwitchToTimelineView(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionViewTimeline.ItemClick

        SetActiveViewType(TaskPaneViewType.Timeline)

    End Sub

    Private Sub SwitchToAgendaView(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionViewAgenda.ItemClick

        SetActiveViewType(TaskPaneViewType.Agenda)

    End Sub

    ''' <summary>
    ''' Single entry point for view changes. For example, with Day active, clicking Month sets
    ''' ActiveViewType to Month. Clicking Day again does not reassign the same value and calls
    ''' RefreshActiveView instead, so clicking the current view's button still refreshes it.
    ''' </summary>
    Private Sub SetActiveViewType(viewType As TaskPaneViewType)

        ' When the scheduler feature is unavailable, every view change is ignored, including
        ' switching back to Grid.
        If Not AppServices.FeatureManager.checkFeatureAvailability(eFeature.Scheduler) Then
            Exit Sub
        End If

        If uiTaskPane.ActiveViewType <> viewType Then
            uiTaskPane.ActiveViewType = viewType
        Else
            RefreshActiveView()
        End If

    End Sub

    Private Sub OnNavigateBackwardClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionBackward.ItemClick

        ' Uses the scheduler's own command, so how far it moves depends on the active view.
        uiTaskPane.Scheduler.Commands.NavigateBackward.Execute()

    End Sub

    Private Sub OnNavigateForwardClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionForward.ItemClick

        uiTaskPane.Scheduler.Commands.NavigateForward.Execute()

    End Sub

    Private Sub OnGoToTodayClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionGoToToday.ItemClick

        ' Moves the visible range to start at today's date rather than running a scheduler
        ' command.
        uiTaskPane.Scheduler.Start = Date.Today

    End Sub

    Private Sub OnZoomInClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionZoomIn.ItemClick

        uiTaskPane.Scheduler.Commands.ZoomIn.Execute()

    End Sub

    Private Sub OnZoomOutClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionZoomOut.ItemClick

        uiTaskPane.Scheduler.Commands.ZoomOut.Execute()

    End Sub

    Private Sub OnCompressWeekendClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionCompressWeekend.ItemClick

        ' The option follows the toggle's Down state as it stands after the click.
        uiTaskPane.Scheduler.ViewOptions.CompressWeekend = uiActionCompressWeekend.Down

    End Sub

    Private Sub OnGroupByAssigneeClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionGroupByAssignee.ItemClick

        ' Down groups appointments by resource, and up removes grouping.
        uiTaskPane.Scheduler.ViewOptions.GroupType = If(uiActionGroupByAssignee.Down, SchedulerGroupType.Resource, SchedulerGroupType.None)

    End Sub

    Private Sub OnShowWorkTimeOnlyClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionShowWorkTimeOnly.ItemClick

        uiTaskPane.Scheduler.ViewOptions.ShowWorkTimeOnly = uiActionShowWorkTimeOnly.Down

    End Sub

    ''' <summary>
    ''' Ignored while IsLoading is set, so restoring the button state during load does not switch
    ''' views. Turning the scheduler on restores the last saved scheduler view type, and turning it
    ''' off returns to Grid; both paths pass the feature check in SetActiveViewType.
    ''' </summary>
    Private Sub OnEnableSchedulerChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If IsLoading Then
            Exit Sub
        End If

        If btnEnableScheduler.Down Then
            SetActiveViewType(AppContext.Settings.View.Scheduler.LastSchedulerViewType)
        Else
            SetActiveViewType(TaskPaneViewType.Grid)
        End If

    End Sub

    ''' <summary>
    ''' Closing the scheduler is the same as picking the Grid view.
    ''' </summary>
    Private Sub ResetToGridView(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiActionCloseScheduler.ItemClick

        SetActiveViewType(TaskPaneViewType.Grid)

    End Sub

#End Region

#End Region

#Region "Nested Types"

    ''' <summary>
    ''' Suspends refreshes on the owner when constructed and resumes them when disposed, meant for a
    ''' Using block. suspendAll is passed straight to SuspendRefresh.
    ''' </summary>
    Friend Class RefreshSuspensionScope
        Implements IDisposable

        ''' <summary>
        ''' Set once in the constructor and used again on dispose to resume refreshes.
        ''' </summary>
        Private _owner As MainForm
        ''' <summary>
        ''' Ensures ResumeRefresh runs at most once, however many times Dispose is called.
        ''' </summary>
        Private _disposed As Boolean

        Public Sub New(owner As MainForm, Optional suspendAll As Boolean = False)
            Me._owner = owner
            Me._owner.SuspendRefresh(suspendAll)
        End Sub

        ''' <summary>
        ''' The disposing flag is not consulted; the first call resumes refreshes whichever path
        ''' calls it.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me._disposed Then
                Me._owner.ResumeRefresh()
            End If
            Me._disposed = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

    End Class

    ''' <summary>
    ''' Has the same shape as the standard EventHandler signature.
    ''' </summary>
    Public Delegate Sub ServiceEventHandler(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Every member has an explicit consecutive value starting at 0. Changing a value changes the
    ''' integer that any code storing or casting these members sees, so new members are safest added
    ''' at the end.
    ''' </summary>
    Public Enum eEditMenuAction As Integer
        Undo = 0
        Redo = 1
        Cut = 2
        Copy = 3
        Paste = 4
        PasteTasks = 5
        PasteAsSubtask = 6
        PasteTreeAsRootItem = 7
        PasteTreeAsSubItem = 8
        SelectAllTasks = 9
        SelectAllDoneTasks = 10
        SelectAllUndoneTasks = 11
        InvertSelection = 12
        ClearSelection = 13
        FindTasks = 14
        Find = 15
        CleanTasksDialog = 16
    End Enum

    ''' <summary>
    ''' Values run from 0 to 20 with no gaps, in the same explicit style as the other action enums.
    ''' </summary>
    Public Enum eFileMenuAction As Integer
        NewDatabase = 0
        NewSampleOrTemplateDatabase = 1
        MoveDatabase = 2
        BackupDatabaseTo = 3
        BrowseForDatabase = 4
        OpenCloudDatabase = 5
        ImportWizard = 6
        ImportFromLite = 7
        ImportFromTreeNotes = 8
        ImportFromPowerToDoList = 9
        ImportFromDailyToDoList = 10
        ImportFromTaskCoach = 11
        ExportToSTDLO = 12
        ExportTreeToHTML = 13
        CurrentDatabaseInfo = 14
        OpenRecentDB = 15
        OptionsDialog = 16
        DeployToUSB = 17
        PrintDialog = 18
        HideSTDL = 19
        ExitSTDL = 20
    End Enum

    ''' <summary>
    ''' Values run from 0 to 19 with no gaps.
    ''' </summary>
    Public Enum eHelpMenuActions As Integer
        Help = 0
        HotkeyOverview = 1
        QuickStartGuide = 2
        CheckForUpdates = 3
        Purchase = 4
        UpgradeToSTDLFromFreeSoft = 5
        EnterOrReEnterLicenseCode = 6
        UpgradeToSubscription = 7
        Facebook = 8
        GooglePlus = 9
        Twitter = 10
        Blog = 11
        WhatsNewLog = 12
        GetOrganizedStepByStepFreePDFebook = 13
        MetaProductivity = 14
        ContactSupport = 15
        WebsiteTellenia = 16
        WebsiteSTDL = 17
        DownloadSTDLforDTDL = 18
        AboutDialog = 19
    End Enum

    ''' <summary>
    ''' Values run from 0 to 10 with no gaps.
    ''' </summary>
    Public Enum eManageMenuAction As Integer
        ArchiveDialog = 0
        ManagePriorities = 1
        ManageTypes = 2
        ManageContext = 3
        ManageContacts = 4
        ManageFilters = 5
        ManageColumns = 6
        ManageStatuses = 7
        HideColumn = 8
        RenameColumn = 9
        ResetColumns = 10
    End Enum

    ''' <summary>
    ''' Five kinds with values 0 to 4. Type is bracketed because it is a Visual Basic keyword.
    ''' </summary>
    Public Enum eQuickEditNewItemType As Integer
        Priority = 0
        [Type] = 1
        Context = 2
        AssignedTo = 3
        Status = 4
    End Enum

    ''' <summary>
    ''' Values run from 0 to 9 with no gaps.
    ''' </summary>
    Public Enum eSyncMenuAction As Integer
        Sync = 0
        ManageDatabases = 1
        InviteUser = 2
        LogOut = 3
        Unsync = 4
        DisableAutoSyncToggle = 5
        OpenSyncGuide = 6
        OpenWebApp = 7
        OpenIOSApp = 8
        OpenAndroidApp = 9
    End Enum

    ''' <summary>
    ''' Values run from 0 to 62 with no gaps, grouped by prefix. Members starting with QE are kept
    ''' together from QuickEdit at 32 onward.
    ''' </summary>
    Public Enum eTasksMenuAction As Integer
        AddTask = 0
        AddMultipleTasks = 1
        AddSubtask = 2
        AddMultipleSubtasks = 3
        AddTaskGlobal = 4
        AddMultipleTasksGlobal = 5
        EditTask = 6
        EditTaskMenu = 7
        DeleteTask = 8
        DeleteTaskPermanently = 9
        MoveTaskUp = 10
        MoveTaskDown = 11
        MoveTaskLeft = 12
        MoveTaskRight = 13
        CopyTaskGUID = 14
        StickyNoteMenu = 15
        StickyNoteCreate = 16
        StickyNoteClose = 17
        StickyNoteHideAll = 18
        StickyNoteShowAll = 19
        StickyNoteMakeAllAlwaysOnTop = 20
        StickyNoteMakeAllNotAlwaysOnTop = 21
        StickyNoteCloseAll = 22
        SetTaskUndone = 23
        SetTaskDone = 24
        SetTaskDoneUndone = 25
        PrintTask = 26
        EditEmailTemplate = 27
        StartOrStopTimeTrackingTask = 28
        StartTimeTrackingCountdown = 29
        MailTask = 30
        CustomizeTaskView = 31
        QuickEdit = 32
        QEPriorityMenu = 33
        QEPriorityItem = 34
        QEPriorityIncrease = 35
        QEPriorityDecrease = 36
        QEPriorityNew = 37
        QEStartDate = 38
        QEDueDate = 39
        QECompletionDate = 40
        QEHideUntil = 41
        QETypeMenu = 42
        QETypeItem = 43
        QETypeNew = 44
        QEAssignedToMenu = 45
        QEAssignedToSet = 46
        QEAssignedToItem = 47
        QEAssignedToNew = 48
        QEContextMenu = 49
        QEContextItem = 50
        QEContextNew = 51
        QETimeEstimate = 52
        QETimeSpent = 53
        QEPercentDoneItem = 54
        QEPercentDoneCustomNumber = 55
        QEPercentDoneIncrease = 56
        QEPercentDoneDecrease = 57
        QEStatusMenu = 58
        QEStatusItem = 59
        QEStatusNew = 60
        QEDisableReminder = 61
        QEDisableRecurrence = 62
    End Enum

    ''' <summary>
    ''' Values run from 0 to 23. Each add action comes in a normal, Sub and Root form, matching the
    ''' three placements in eTreePlacement.
    ''' </summary>
    Public Enum eToDoListMenuAction As Integer
        AddToDoList = 0
        AddSubToDoList = 1
        AddRootToDoList = 2
        AddMemo = 3
        AddSubMemo = 4
        AddRootMemo = 5
        AddSpreadsheet = 6
        AddSubSpreadsheet = 7
        AddRootSpreadsheet = 8
        EditToDoList = 9
        DeleteToDoList = 10
        DeleteToDoListPermanently = 11
        MoveToDoListUp = 12
        MoveToDoListDown = 13
        MoveToDoListLeft = 14
        MoveToDoListRight = 15
        CollapseAll = 16
        ExpandAll = 17
        CustomizeTree = 18
        IconSize16 = 19
        IconSize24 = 20
        IconSize32 = 21
        IconSize48 = 22
        PerformAZSort = 23
    End Enum

    ''' <summary>
    ''' Three placements: normal at 0, sub at 1 and root at 2.
    ''' </summary>
    Public Enum eTreePlacement As Integer
        NormalPlacement = 0
        SubPlacement = 1
        RootPlacement = 2
    End Enum

    ''' <summary>
    ''' Values run from 0 to 29 with no gaps. The skin members sit together from 19 to 27.
    ''' </summary>
    Public Enum eViewMenuAction As Integer
        View = 0
        ViewSelectedToDoListAndSubLists = 1
        ViewSelectedToDoList = 2
        ViewAllToDoLists = 3
        FilterMenu = 4
        NoFilter = 5
        FilterItem = 6
        ToggleFilterSubtasks = 7
        ToggleViewHiddenTasks = 8
        ToggleTaskViewHeader = 9
        ToggleTree = 10
        ToggleInfoPanel = 11
        ToggleNotesPanel = 12
        ToggleCalendarPanel = 13
        ToggleAlwaysOnTop = 14
        AttachmentsPanelMenu = 15
        AttachmentsPanelAlwaysShow = 16
        AttachmentsPanelAlwaysHide = 17
        AttachmentsPanelHideIfEmpty = 18
        SkinBlue = 19
        SkinSilver = 20
        SkinBlack = 21
        SkinMetroWhite = 22
        SkinMetroLightGray = 23
        SkinMetroDarkGray = 24
        SkinWin7 = 25
        SkinLight = 26
        SkinDefault = 27
        ToggleNotesFullScreenEditor = 28
        ToggleScheduler = 29
    End Enum

#End Region

End Class
