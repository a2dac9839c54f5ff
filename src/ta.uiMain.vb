' Builds the main form's task action menu and connects it both to the form's handlers and to
' controls on the form and on the task pane. InitializeTaskMenus first creates ActionsTaskMenu
' from the eTasksMenuAction enum type and sets IgnoreChecked on one entry. It then stops if
' AppServices.FeatureManager.av(eFeature.TaskManagement) is False. Past that point it attaches an
' On...Click handler to the agri event of every entry it later hands controls to, except QuickEdit
' and the five ...Menu entries, which get Opening handlers on d instead. Only after all handlers
' are attached does it pass controls to each entry's ynx, often one from Me and one from
' uiTaskPane, so a toolbar button, a menu item and a pane button can share one entry and one
' handler.
Imports Tellenia.Stdlw

Partial Friend Class MainForm
    Inherits FormBase

    ''' <summary>
    ''' Declared WithEvents, so methods of MainForm can bind to its events with Handles clauses; it
    ''' is a separate field from ActionsTaskMenu, the menu that InitializeTaskMenus builds and
    ''' wires.
    ''' </summary>
    Private WithEvents ActionsManageMenu As ActionMenu

    ''' <summary>
    ''' Runs in a fixed order: creation and the IgnoreChecked setting always happen, the feature
    ''' gate may end the method, and only after the gate do the AddHandler calls and then the ynx
    ''' calls run. After any return, a caller can rely on ActionsTaskMenu being a new ActionMenu,
    ''' but not on any handler or control being attached. Each call assigns a fresh ActionMenu, so
    ''' handlers added on an earlier call stay on the earlier object rather than doubling up on the
    ''' new one.
    ''' </summary>
    Private Sub InitializeTaskMenus()

        'Actions on Tasks

        ActionsTaskMenu = New ActionMenu(GetType(MainForm.eTasksMenuAction))

        ' Entries are looked up by eTasksMenuAction value through ActionMenu's default indexer.
        ' This is the only per-entry property set in the method, and it is set before the gate, so
        ' QEAssignedToItem has IgnoreChecked = True even when the method returns early. The
        ' sibling entries QEPriorityItem, QETypeItem, QEContextItem and QEStatusItem keep
        ' ActionMenu's default value.
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEAssignedToItem).IgnoreChecked = True

        ' When this condition is False, nothing below runs: no entry gets a handler, and none of
        ' the buttons or menu items named further down is passed to ynx.
        If Not AppServices.FeatureManager.av(eFeature.TaskManagement) Then
            Return
        End If

        ' Each AddHandler appends one form method to one entry's agri event. Because the handler
        ' list belongs to the entry, two entries can share a method, and one entry can later take
        ' several controls without more AddHandler calls. Adding the same handler to the same
        ' entry twice would make it run twice per raise.
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.AddTask).agri, AddressOf Me.OnAddTaskClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.AddSubtask).agri, AddressOf Me.OnAddSubtaskClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.AddMultipleTasks).agri, AddressOf Me.OnAddMultipleTasksClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.AddMultipleSubtasks).agri, AddressOf Me.OnAddMultipleSubtasksClick
        ' AddTaskGlobal and AddMultipleTasksGlobal have their own handlers, distinct from
        ' OnAddTaskClick and OnAddMultipleTasksClick. Below, they are handed only the systray menu
        ' items, so the systray route never passes through the AddTask or AddMultipleTasks
        ' entries.
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.AddTaskGlobal).agri, AddressOf Me.OnAddTaskGlobalClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.AddMultipleTasksGlobal).agri, AddressOf Me.OnAddMultipleTasksGlobalClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.DeleteTask).agri, AddressOf Me.OnDeleteTaskClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.DeleteTaskPermanently).agri, AddressOf Me.OnDeleteTaskPermanentlyClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.EditTask).agri, AddressOf Me.OnEditTaskClick
        ' EditTask and EditTaskMenu share handler OnEditTaskClick, so changing OnEditTaskClick changes both routes.
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.EditTaskMenu).agri, AddressOf Me.OnEditTaskClick
        ' Completion has three separate entries: SetTaskDone and SetTaskUndone each have a one-way
        ' handler, while SetTaskDoneUndone goes to OnToggleTaskDoneClick. Which behaviour a
        ' control gets depends only on the entry it is handed to below.
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.SetTaskDone).agri, AddressOf Me.OnSetTaskDoneClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.SetTaskUndone).agri, AddressOf Me.OnSetTaskUndoneClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.SetTaskDoneUndone).agri, AddressOf Me.OnToggleTaskDoneClick
        ' Each of the four move entries has its own handler, and below each one is handed exactly
        ' one main form button and one task pane button.
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.MoveTaskDown).agri, AddressOf Me.OnMoveTaskDownClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.MoveTaskUp).agri, AddressOf Me.OnMoveTaskUpClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.MoveTaskLeft).agri, AddressOf Me.OnMoveTaskLeftClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.MoveTaskRight).agri, AddressOf Me.OnMoveTaskRightClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.PrintTask).agri, AddressOf Me.OnPrintTaskClick
        ' StartOrStopTimeTrackingTask and StartTimeTrackingCountdown are separate entries with
        ' separate handlers. The countdown handler is the one shared by every fixed-minute and
        ' custom timer button handed over further down.
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.StartOrStopTimeTrackingTask).agri, AddressOf Me.OnTimeTrackingClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).agri, AddressOf Me.OnTimeTrackingCountdownClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.CopyTaskGUID).agri, AddressOf Me.OnCopyTaskGuidClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteCreate).agri, AddressOf Me.OnStickyNoteCreateClick
        ' StickyNoteCreate and StickyNoteMenu share handler OnStickyNoteCreateClick, so the sticky note menu button and
        ' the create items end in the same handler.
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteMenu).agri, AddressOf Me.OnStickyNoteCreateClick
        ' The remaining sticky note entries each map to exactly one handler. Below, each is handed
        ' a single main form menu item. StickyNoteShowAll is the entry for mnuStickyNoteUnhideAll;
        ' no entry has Unhide in its name.
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteClose).agri, AddressOf Me.OnStickyNoteCloseClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteCloseAll).agri, AddressOf Me.OnStickyNoteCloseAllClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteShowAll).agri, AddressOf Me.OnStickyNoteShowAllClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteHideAll).agri, AddressOf Me.OnStickyNoteHideAllClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteMakeAllAlwaysOnTop).agri, AddressOf Me.OnStickyNoteAlwaysOnTopClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteMakeAllNotAlwaysOnTop).agri, AddressOf Me.OnStickyNoteNotAlwaysOnTopClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.MailTask).agri, AddressOf Me.OnMailTaskClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.CustomizeTaskView).agri, AddressOf Me.OnCustomizeTaskViewClick
        ' From here to QEDisableReminder, the QE entries serve the multi-edit controls. Each
        ' ...Item entry (priority, type, assigned-to, context, status, percent done) gets a
        ' handler here, but only QEPercentDoneItem is handed controls in this method.
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEPriorityItem).agri, AddressOf Me.OnPriorityItemClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEPriorityIncrease).agri, AddressOf Me.OnPriorityIncreaseClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEPriorityDecrease).agri, AddressOf Me.OnPriorityDecreaseClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEPriorityNew).agri, AddressOf Me.OnPriorityNewClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEDueDate).agri, AddressOf Me.OnDueDateClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEStartDate).agri, AddressOf Me.OnStartDateClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QECompletionDate).agri, AddressOf Me.OnCompletionDateClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEHideUntil).agri, AddressOf Me.OnHideUntilClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QETypeItem).agri, AddressOf Me.OnTypeItemClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QETypeNew).agri, AddressOf Me.OnTypeNewClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEAssignedToItem).agri, AddressOf Me.OnAssignedToItemClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEAssignedToSet).agri, AddressOf Me.OnAssignedToSetClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEAssignedToNew).agri, AddressOf Me.OnAssignedToNewClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEContextItem).agri, AddressOf Me.OnContextItemClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEContextNew).agri, AddressOf Me.OnContextNewClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QETimeEstimate).agri, AddressOf Me.OnTimeEstimateClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QETimeSpent).agri, AddressOf Me.OnTimeSpentClick
        ' Fixed steps and custom values are split. QEPercentDoneItem is the single entry for all
        ' the 0 to 100 step buttons, and QEPercentDoneCustomNumber is the entry for the Other
        ' buttons. QEPercentDoneIncrease and QEPercentDoneDecrease get handlers but are handed no
        ' control in this method.
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).agri, AddressOf Me.OnPercentDoneItemClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneIncrease).agri, AddressOf Me.OnPercentDoneIncreaseClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneDecrease).agri, AddressOf Me.OnPercentDoneDecreaseClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneCustomNumber).agri, AddressOf Me.OnPercentDoneCustomNumberClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEStatusItem).agri, AddressOf Me.OnStatusItemClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEStatusNew).agri, AddressOf Me.OnStatusNewClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEDisableRecurrence).agri, AddressOf Me.OnDisableRecurrenceClick
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEDisableReminder).agri, AddressOf Me.OnDisableReminderClick

        ' These five ...Menu entries get their handler on d rather than agri, and none of them
        ' gets an agri handler in this method; the matching ...Item entries carry the agri
        ' handlers instead. Below, each ...Menu entry is handed one barMnuMulti control from the
        ' main form and one from the task pane.
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEPriorityMenu).d, AddressOf Me.OnPriorityMenuOpening
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QETypeMenu).d, AddressOf Me.OnTypeMenuOpening
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEAssignedToMenu).d, AddressOf Me.OnAssignedToMenuOpening
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEContextMenu).d, AddressOf Me.OnContextSubmenuOpening
        AddHandler ActionsTaskMenu(MainForm.eTasksMenuAction.QEStatusMenu).d, AddressOf Me.OnStatusMenuOpening

        'Add Task
        ActionsTaskMenu(MainForm.eTasksMenuAction.AddTask).ynx(Me.btnAddTask)
        ' btnAddTask on the form and taskViewMenuAdd on the pane share the AddTask entry and its
        ' handler OnAddTaskClick.
        ActionsTaskMenu(MainForm.eTasksMenuAction.AddTask).ynx(uiTaskPane.taskViewMenuAdd)

        'add subtask
        ActionsTaskMenu(MainForm.eTasksMenuAction.AddSubtask).ynx(uiTaskPane.barBtnAddSubtask)
        ' AddSubtask takes the pane button first and the form button second, the reverse of
        ' AddTask; both share the entry and OnAddSubtaskClick.
        ActionsTaskMenu(MainForm.eTasksMenuAction.AddSubtask).ynx(Me.btnAddSubtask)

        'Add multiple tasks
        ActionsTaskMenu(MainForm.eTasksMenuAction.AddMultipleTasks).ynx(Me.mnuAddMultipleTasks)
        ActionsTaskMenu(MainForm.eTasksMenuAction.AddMultipleTasks).ynx(uiTaskPane.taskViewMenuAddMulti)
        ' AddMultipleTasks is reachable from a menu item, the task pane and a toolbar button, all
        ' through handler OnAddMultipleTasksClick.
        ActionsTaskMenu(MainForm.eTasksMenuAction.AddMultipleTasks).ynx(Me.btnAddMultipleTasks)

        'Add multiple subtasks
        ActionsTaskMenu(MainForm.eTasksMenuAction.AddMultipleSubtasks).ynx(Me.mnuAddMultipleSubtasks)
        ' AddMultipleSubtasks gets a menu item and a pane button but, unlike AddMultipleTasks, no
        ' toolbar button in this method.
        ActionsTaskMenu(MainForm.eTasksMenuAction.AddMultipleSubtasks).ynx(uiTaskPane.barBtnAddMultipleSubtasks)

        'add to systray menu
        ActionsTaskMenu(MainForm.eTasksMenuAction.AddTaskGlobal).ynx(Me.systrayMenuAdd)
        ' Only the systray items use the Global entries, and the systray menu is handed no AddTask
        ' or AddMultipleTasks control here.
        ActionsTaskMenu(MainForm.eTasksMenuAction.AddMultipleTasksGlobal).ynx(Me.systrayMenuAddMulti)

        'Delete task
        ActionsTaskMenu(MainForm.eTasksMenuAction.DeleteTask).ynx(Me.btnDeleteTask)
        ' Only DeleteTask is attached to controls here. DeleteTaskPermanently gets handler OnDeleteTaskPermanentlyClick
        ' above but no control in this method.
        ActionsTaskMenu(MainForm.eTasksMenuAction.DeleteTask).ynx(uiTaskPane.barBtnDeleteTask)

        'edit
        ActionsTaskMenu(MainForm.eTasksMenuAction.EditTask).ynx(uiTaskPane.barBtnEditTask)
        ' btnEditTask goes through EditTaskMenu, while the pane button and mnuEditTask go through
        ' EditTask. Both entries end in handler OnEditTaskClick.
        ActionsTaskMenu(MainForm.eTasksMenuAction.EditTaskMenu).ynx(Me.btnEditTask)

        ActionsTaskMenu(MainForm.eTasksMenuAction.EditTask).ynx(Me.mnuEditTask)
        ' The main form has one toggle button bound to SetTaskDoneUndone (handler OnToggleTaskDoneClick). The task
        ' pane instead has separate done and undone buttons bound to SetTaskDone and
        ' SetTaskUndone.
        ActionsTaskMenu(MainForm.eTasksMenuAction.SetTaskDoneUndone).ynx(Me.btnMarkTaskDone)

        'done undone
        ActionsTaskMenu(MainForm.eTasksMenuAction.SetTaskDone).ynx(uiTaskPane.barBtnTaskMarkDone)
        ActionsTaskMenu(MainForm.eTasksMenuAction.SetTaskUndone).ynx(uiTaskPane.barBtnTaskMarkUndone)
        ' Each move direction is handed one control from uiTaskPane and one from Me. The pair
        ' order is pane first for Down and Up but form first for Left and Right; both controls in
        ' a pair share one entry and one handler.
        ActionsTaskMenu(MainForm.eTasksMenuAction.MoveTaskDown).ynx(uiTaskPane.barBtnTaskMoveDown)
        ActionsTaskMenu(MainForm.eTasksMenuAction.MoveTaskDown).ynx(Me.btnMoveTaskDown)

        ActionsTaskMenu(MainForm.eTasksMenuAction.MoveTaskUp).ynx(uiTaskPane.barBtnTaskMoveUp)
        ActionsTaskMenu(MainForm.eTasksMenuAction.MoveTaskUp).ynx(Me.btnMoveTaskUp)

        ActionsTaskMenu(MainForm.eTasksMenuAction.MoveTaskLeft).ynx(Me.btnMoveTaskLeft)
        ActionsTaskMenu(MainForm.eTasksMenuAction.MoveTaskLeft).ynx(uiTaskPane.barBtnTaskMoveLeft)
        ActionsTaskMenu(MainForm.eTasksMenuAction.MoveTaskRight).ynx(Me.btnMoveTaskRight)
        ActionsTaskMenu(MainForm.eTasksMenuAction.MoveTaskRight).ynx(uiTaskPane.barBtnTaskMoveRight)

        'task GUID
        ActionsTaskMenu(MainForm.eTasksMenuAction.CopyTaskGUID).ynx(uiTaskPane.barBtnTaskCopyGUID)

        ' btnTaskStickyNote is bound to StickyNoteMenu, not StickyNoteCreate. It still reaches
        ' handler OnStickyNoteCreateClick.
        ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteMenu).ynx(Me.btnTaskStickyNote)

        ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteCreate).ynx(uiTaskPane.barBtnStickyNote)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteCreate).ynx(Me.mnuStickyNoteCreate)
        ' The close, close all, hide, show and always-on-top sticky note entries are handed only
        ' main form menu items; the task pane gets no control for them in this method.
        ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteClose).ynx(Me.mnuStickyNoteClose)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteCloseAll).ynx(Me.mnuStickyNoteCloseAll)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteHideAll).ynx(Me.mnuStickyNoteHideAll)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteMakeAllAlwaysOnTop).ynx(Me.mnuStickyNoteMakeAllAlwaysOnTop)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteMakeAllNotAlwaysOnTop).ynx(Me.mnuStickyNoteMakeAllNotAlwaysOnTop)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StickyNoteShowAll).ynx(Me.mnuStickyNoteUnhideAll)

        'print task
        ActionsTaskMenu(MainForm.eTasksMenuAction.PrintTask).ynx(Me.mnuPrintOrExportSelectedTasks)
        ' PrintTask serves both the print-or-export menu item and the pane's print/export button;
        ' there is no separate export entry in this method.
        ActionsTaskMenu(MainForm.eTasksMenuAction.PrintTask).ynx(uiTaskPane.barBtnTaskPrintExport)

        'Time tracking
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartOrStopTimeTrackingTask).ynx(barBtnTimeTracker)
        ' The unqualified barBtnTimeTracker on the previous line and uiTaskPane.barBtnTimeTracker
        ' share StartOrStopTimeTrackingTask and its handler OnTimeTrackingClick.
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartOrStopTimeTrackingTask).ynx(uiTaskPane.barBtnTimeTracker)

        'new time tracking countdown
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(Me.barBtnStartTimeTracker5Minutes)
        ' Ten fixed-duration form buttons (5, 10, 15, 20, 30, 40, 45, 50, 60 and 90 minutes) plus
        ' barBtnStartCustomTimer all go to the one StartTimeTrackingCountdown entry. The entry
        ' alone therefore does not tell the durations apart; whatever separates 5 minutes from 90
        ' is not carried by which entry was used.
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(Me.barBtnStartTimeTracker10Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(Me.barBtnStartTimeTracker15Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(Me.barBtnStartTimeTracker20Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(Me.barBtnStartTimeTracker30Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(Me.barBtnStartTimeTracker40Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(Me.barBtnStartTimeTracker45Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(Me.barBtnStartTimeTracker50Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(Me.barBtnStartTimeTracker60Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(Me.barBtnStartTimeTracker90Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(Me.barBtnStartCustomTimer) 'custom

        ' The pane repeats the same ten durations plus a custom button, so the entry is handed 22
        ' controls in all, each ending in OnTimeTrackingCountdownClick. The custom button is
        ' barBtnStartTimeTrackerCustom here but barBtnStartCustomTimer on the form.
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(uiTaskPane.barBtnStartTimeTracker5Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(uiTaskPane.barBtnStartTimeTracker10Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(uiTaskPane.barBtnStartTimeTracker15Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(uiTaskPane.barBtnStartTimeTracker20Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(uiTaskPane.barBtnStartTimeTracker30Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(uiTaskPane.barBtnStartTimeTracker40Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(uiTaskPane.barBtnStartTimeTracker45Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(uiTaskPane.barBtnStartTimeTracker50Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(uiTaskPane.barBtnStartTimeTracker60Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(uiTaskPane.barBtnStartTimeTracker90Minutes)
        ActionsTaskMenu(MainForm.eTasksMenuAction.StartTimeTrackingCountdown).ynx(uiTaskPane.barBtnStartTimeTrackerCustom)

        'email
        ActionsTaskMenu(MainForm.eTasksMenuAction.MailTask).ynx(Me.btnEmailTask)
        ' btnEmailTask on the form and barBtnTaskEmail on the pane share MailTask and
        ' OnMailTaskClick.
        ActionsTaskMenu(MainForm.eTasksMenuAction.MailTask).ynx(uiTaskPane.barBtnTaskEmail)

        ' CustomizeTaskView is handed only the pane's taskViewMenuCustomize; no main form control
        ' goes to it here.
        ActionsTaskMenu(MainForm.eTasksMenuAction.CustomizeTaskView).ynx(uiTaskPane.taskViewMenuCustomize)

        'Multi edit
        ActionsTaskMenu(MainForm.eTasksMenuAction.QuickEdit).ynx(uiTaskPane.barMnuMultiEditTask)
        ' QuickEdit, on the previous line, is handed the pane's barMnuMultiEditTask but has no
        ' AddHandler in this method, on either agri or d. QEPriorityMenu, like the other ...Menu
        ' entries, is handed one barMnuMulti control from each surface and has
        ' OnPriorityMenuOpening attached to d.
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPriorityMenu).ynx(Me.barMnuMultiPriority)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPriorityMenu).ynx(uiTaskPane.barMnuMultiPriority)

        'priority multi
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPriorityIncrease).ynx(Me.barBtnMultiPriorityIncrease)
        ' Increase, Decrease and New each receive one form button and the matching pane button,
        ' form first. QEPriorityItem receives no control in this method.
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPriorityIncrease).ynx(uiTaskPane.barBtnMultiPriorityIncrease)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPriorityDecrease).ynx(Me.barBtnMultiPriorityDecrease)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPriorityDecrease).ynx(uiTaskPane.barBtnMultiPriorityDecrease)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPriorityNew).ynx(Me.barBtnMultiPriorityNew)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPriorityNew).ynx(uiTaskPane.barBtnMultiPriorityNew)

        ' The four date entries (due, start, completion and hide until) follow the same
        ' one-form-one-pane pattern, each going to its own handler.
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEDueDate).ynx(Me.barBtnMultiDueDate)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEDueDate).ynx(uiTaskPane.barBtnMultiDueDate)

        ActionsTaskMenu(MainForm.eTasksMenuAction.QEStartDate).ynx(Me.barBtnMultiStartDate)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEStartDate).ynx(uiTaskPane.barBtnMultiStartDate)

        ActionsTaskMenu(MainForm.eTasksMenuAction.QECompletionDate).ynx(Me.barBtnMultiCompletionDate)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QECompletionDate).ynx(uiTaskPane.barBtnMultiCompletionDate)

        ActionsTaskMenu(MainForm.eTasksMenuAction.QEHideUntil).ynx(Me.barBtnMultiHideUntil)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEHideUntil).ynx(uiTaskPane.barBtnMultiHideUntil)

        ActionsTaskMenu(MainForm.eTasksMenuAction.QETypeMenu).ynx(Me.barMnuMultiType)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QETypeMenu).ynx(uiTaskPane.barMnuMultiType)

        'type
        ActionsTaskMenu(MainForm.eTasksMenuAction.QETypeNew).ynx(Me.barBtnMultiTypeNew)
        ' QETypeNew gets barBtnMultiTypeNew from both surfaces. QETypeItem, which has
        ' OnTypeItemClick, is handed no control in this method.
        ActionsTaskMenu(MainForm.eTasksMenuAction.QETypeNew).ynx(uiTaskPane.barBtnMultiTypeNew)

        ActionsTaskMenu(MainForm.eTasksMenuAction.QEAssignedToMenu).ynx(Me.barMnuMultiAssignedTo)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEAssignedToMenu).ynx(uiTaskPane.barMnuMultiAssignedTo)

        'assignee
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEAssignedToSet).ynx(Me.barBtnMultiAssigneeSet)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEAssignedToSet).ynx(uiTaskPane.barBtnMultiAssigneeSet)
        ' QEAssignedToNew is handed barBtnMultiContactNew, not a control with AssignedTo in its
        ' name. Keep it apart from barBtnMultiContextNew, which belongs to QEContextNew.
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEAssignedToNew).ynx(Me.barBtnMultiContactNew)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEAssignedToNew).ynx(uiTaskPane.barBtnMultiContactNew)

        ActionsTaskMenu(MainForm.eTasksMenuAction.QEContextMenu).ynx(Me.barMnuMultiContext)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEContextMenu).ynx(uiTaskPane.barMnuMultiContext)

        'context
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEContextNew).ynx(Me.barBtnMultiContextNew)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEContextNew).ynx(uiTaskPane.barBtnMultiContextNew)

        ActionsTaskMenu(MainForm.eTasksMenuAction.QEStatusMenu).ynx(Me.barMnuMultiStatus)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEStatusMenu).ynx(uiTaskPane.barMnuMultiStatus)

        'status
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEStatusNew).ynx(Me.barBtnMultiStatusNew)
        ' Apart from QEStatusMenu, QEStatusNew is the only status entry handed controls;
        ' QEStatusItem keeps its handler but gets no control.
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEStatusNew).ynx(uiTaskPane.barBtnMultiStatusNew)

        'time tracking
        ActionsTaskMenu(MainForm.eTasksMenuAction.QETimeEstimate).ynx(Me.barBtnMultiTimeEstimate)
        ' QETimeEstimate and QETimeSpent are separate from the time tracking entries above and
        ' have their own handlers, OnTimeEstimateClick and OnTimeSpentClick.
        ActionsTaskMenu(MainForm.eTasksMenuAction.QETimeEstimate).ynx(uiTaskPane.barBtnMultiTimeEstimate)

        ActionsTaskMenu(MainForm.eTasksMenuAction.QETimeSpent).ynx(Me.barBtnMultiTimeSpent)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QETimeSpent).ynx(uiTaskPane.barBtnMultiTimeSpent)

        'percent done
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(Me.barBtnMultiPercent0)
        ' The eleven buttons from 0 to 100 in steps of 10 share QEPercentDoneItem. As with the
        ' countdown buttons, the entry does not tell the values apart; only
        ' barBtnMultiPercentOther goes to QEPercentDoneCustomNumber.
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(Me.barBtnMultiPercent10)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(Me.barBtnMultiPercent20)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(Me.barBtnMultiPercent30)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(Me.barBtnMultiPercent40)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(Me.barBtnMultiPercent50)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(Me.barBtnMultiPercent60)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(Me.barBtnMultiPercent70)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(Me.barBtnMultiPercent80)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(Me.barBtnMultiPercent90)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(Me.barBtnMultiPercent100)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneCustomNumber).ynx(Me.barBtnMultiPercentOther)

        ' The pane mirrors the form with eleven step buttons plus Other, giving 24 controls across
        ' the two percent entries.
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(uiTaskPane.barBtnMultiPercent0)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(uiTaskPane.barBtnMultiPercent10)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(uiTaskPane.barBtnMultiPercent20)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(uiTaskPane.barBtnMultiPercent30)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(uiTaskPane.barBtnMultiPercent40)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(uiTaskPane.barBtnMultiPercent50)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(uiTaskPane.barBtnMultiPercent60)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(uiTaskPane.barBtnMultiPercent70)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(uiTaskPane.barBtnMultiPercent80)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(uiTaskPane.barBtnMultiPercent90)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneItem).ynx(uiTaskPane.barBtnMultiPercent100)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEPercentDoneCustomNumber).ynx(uiTaskPane.barBtnMultiPercentOther)

        ' QEDisableRecurrence runs OnDisableRecurrenceClick and QEDisableReminder runs OnDisableReminderClick, as wired above.
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEDisableRecurrence).ynx(Me.barBtnMultiDisableRecurrence)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEDisableRecurrence).ynx(uiTaskPane.barBtnMultiDisableRecurrence)

        ' These are the last ynx calls. An action added in the same pattern needs its AddHandler
        ' in the block above and its controls handed over here, both past the feature gate, so it
        ' stays unwired whenever the gate returns early.
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEDisableReminder).ynx(Me.barBtnMultiDisableReminders)
        ActionsTaskMenu(MainForm.eTasksMenuAction.QEDisableReminder).ynx(uiTaskPane.barBtnMultiDisableReminders)
    End Sub

End Class
