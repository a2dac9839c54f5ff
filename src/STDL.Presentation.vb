' Builds the main form's file, edit and view command sets, each as an ActionMenu indexed by an
' enum, so that one logical action drives every ribbon item, button, tray entry and context-menu
' entry that stands for it. Each initializer keeps the same order: it creates the menu from the
' enum type and stores it in its field, attaches one form handler to each action's Execute event,
' and then binds the UI elements to those actions. The view initializer also marks actions as
' check items, joins some of them into radio groups, and registers image keys for the view-mode
' and filter buttons. Several bindings reach into the uxTreeView and uiTaskPane child controls, so
' those controls must already exist when these initializers run.
Imports System.IO

Imports DevExpress.XtraSplashScreen


Partial Friend Class MainForm
    Inherits FormBase
    Implements IRibbonHost


    '------------------------------------------------------------------------------------------------------------------------

#Region " Actions "

#Region " Menu Actions "


#Region " File menu "

    ''' <summary>
    ''' Creates ActionsFileMenu and connects the file commands to their handlers and controls. The
    ''' field is assigned first because every later statement indexes it by an eFileMenuAction
    ''' value, and moving the assignment down would index a menu that has not been set. Handlers are
    ''' attached before bindings, so the wiring is complete before any control is linked to the
    ''' action.
    ''' </summary>
    Private Sub InitializeFileMenu()

        '------------------------------------------------------------------------------------------------------------------------

        ActionsFileMenu = New ActionMenu(GetType(eFileMenuAction))

        '------------------------------------------------------------------------------------------------------------------------

        AddHandler ActionsFileMenu(eFileMenuAction.NewSampleOrTemplateDatabase).Execute, AddressOf fileMenuNewSampleOrTemplateDatabaseClick
        ' Each action gets exactly one handler here, so a control bound to an action below always
        ' ends up in the handler named on that action's line, whichever control raised it.
        AddHandler ActionsFileMenu(eFileMenuAction.NewDatabase).Execute, AddressOf fileMenuNewDatabaseClick
        AddHandler ActionsFileMenu(eFileMenuAction.BackupDatabaseTo).Execute, AddressOf fileMenuBackupDatabaseToClick
        AddHandler ActionsFileMenu(eFileMenuAction.BrowseForDatabase).Execute, AddressOf fileMenuBrowseForDatabaseClick
        AddHandler ActionsFileMenu(eFileMenuAction.OpenCloudDatabase).Execute, AddressOf fileMenuOpenCloudDatabaseClick
        AddHandler ActionsFileMenu(eFileMenuAction.DeployToUSB).Execute, AddressOf fileMenuDeployToUsbClick
        AddHandler ActionsFileMenu(eFileMenuAction.ExitSTDL).Execute, AddressOf fileMenuExitClick
        AddHandler ActionsFileMenu(eFileMenuAction.ExportToSTDLO).Execute, AddressOf fileMenuExportToStdlOnlineClick
        AddHandler ActionsFileMenu(eFileMenuAction.ExportTreeToHTML).Execute, AddressOf fileMenuExportTreeToHtmlClick
        AddHandler ActionsFileMenu(eFileMenuAction.ImportFromLite).Execute, AddressOf fileMenuImportFromLiteClick
        AddHandler ActionsFileMenu(eFileMenuAction.ImportFromTreeNotes).Execute, AddressOf fileMenuImportFromTreeNotesClick
        AddHandler ActionsFileMenu(eFileMenuAction.ImportFromPowerToDoList).Execute, AddressOf fileMenuImportFromPowerToDoListClick
        AddHandler ActionsFileMenu(eFileMenuAction.ImportFromDailyToDoList).Execute, AddressOf fileMenuImportFromDailyToDoListClick
        AddHandler ActionsFileMenu(eFileMenuAction.ImportFromTaskCoach).Execute, AddressOf fileMenuImportFromTaskCoachClick
        AddHandler ActionsFileMenu(eFileMenuAction.OptionsDialog).Execute, AddressOf fileMenuOptionsDialogClick
        AddHandler ActionsFileMenu(eFileMenuAction.PrintDialog).Execute, AddressOf fileMenuPrintDialogClick
        AddHandler ActionsFileMenu(eFileMenuAction.MoveDatabase).Execute, AddressOf fileMenuMoveDatabaseClick
        AddHandler ActionsFileMenu(eFileMenuAction.HideSTDL).Execute, AddressOf fileMenuHideClick
        ' OpenRecentDB and ImportWizard both get handlers here, but only ImportWizard receives an
        ' AddVisibleBinding call further down.
        AddHandler ActionsFileMenu(eFileMenuAction.OpenRecentDB).Execute, AddressOf fileMenuOpenRecentDatabaseClick
        AddHandler ActionsFileMenu(eFileMenuAction.CurrentDatabaseInfo).Execute, AddressOf fileMenuCurrentDatabaseInfoClick
        AddHandler ActionsFileMenu(eFileMenuAction.ImportWizard).Execute, AddressOf fileMenuImportWizardClick

        ' copy complete database .STDL file
        ActionsFileMenu(eFileMenuAction.BackupDatabaseTo).AddVisibleBinding(barBtnCopyDatabase)

        ' Open database file browser
        ActionsFileMenu(eFileMenuAction.BrowseForDatabase).AddVisibleBinding(barBtnOpenDatabase)
        ' A second binding on the same action, so the ribbon item and btnOpenDatabase both end in
        ' fileMenuBrowseForDatabaseClick.
        ActionsFileMenu(eFileMenuAction.BrowseForDatabase).AddVisibleBinding(btnOpenDatabase)

        ' The cloud-database ribbon button is the only control bound to OpenCloudDatabase.
        ActionsFileMenu(eFileMenuAction.OpenCloudDatabase).AddVisibleBinding(barBtnOpenCloudDatabase)

        ' Copy database to USB
        ActionsFileMenu(eFileMenuAction.DeployToUSB).AddVisibleBinding(barBtnDeployToUsb)
        ' Close the application
        ActionsFileMenu(eFileMenuAction.ExitSTDL).AddVisibleBinding(barBtnExit)
        ' The tray menu's exit entry shares the ExitSTDL action with the ribbon's exit button, so
        ' both close the application through fileMenuExitClick.
        ActionsFileMenu(eFileMenuAction.ExitSTDL).AddVisibleBinding(systrayMenuExit)

        ' The ribbon export button is the only control bound to ExportToSTDLO; it raises
        ' fileMenuExportToStdlOnlineClick.
        ActionsFileMenu(eFileMenuAction.ExportToSTDLO).AddVisibleBinding(barBtnExportToStdlOnline)

        ' Export tree to HTML
        ActionsFileMenu(eFileMenuAction.ExportTreeToHTML).AddVisibleBinding(barBtnExportTree)
        ' This control belongs to uxTreeView, so uxTreeView has to be constructed before
        ' InitializeFileMenu runs, or this member access throws a NullReferenceException.
        ActionsFileMenu(eFileMenuAction.ExportTreeToHTML).AddVisibleBinding(uxTreeView.treeMenuExport)

        ' Import from Swift To Do List Lite (STDLL)
        ActionsFileMenu(eFileMenuAction.ImportFromLite).AddVisibleBinding(barBtnImportSwiftToDoListLite)
        ' Import from Tree Notes
        ActionsFileMenu(eFileMenuAction.ImportFromTreeNotes).AddVisibleBinding(barBtnImportTreeNotes)
        ' Import from Power To Do List
        ActionsFileMenu(eFileMenuAction.ImportFromPowerToDoList).AddVisibleBinding(barBtnImportPowerToDoList)
        ' Import from Daily To Do List
        ActionsFileMenu(eFileMenuAction.ImportFromDailyToDoList).AddVisibleBinding(barBtnImportDailyToDoList)
        ' Import from Task Coach
        ActionsFileMenu(eFileMenuAction.ImportFromTaskCoach).AddVisibleBinding(barBtnImportTaskCoach)

        ' Show options dialog
        ActionsFileMenu(eFileMenuAction.OptionsDialog).AddVisibleBinding(btnOptions)
        ' Options can be opened from three places (btnOptions, the tray menu and mnuOptions), and
        ' all three raise fileMenuOptionsDialogClick.
        ActionsFileMenu(eFileMenuAction.OptionsDialog).AddVisibleBinding(systrayMenuOptions)
        ActionsFileMenu(eFileMenuAction.OptionsDialog).AddVisibleBinding(mnuOptions)

        ' Show print selector dialog
        ActionsFileMenu(eFileMenuAction.PrintDialog).AddVisibleBinding(mnuPrintOrExport)
        ' Like Options, the print and export dialog has three bound controls that share one action
        ' and one handler.
        ActionsFileMenu(eFileMenuAction.PrintDialog).AddVisibleBinding(barBtnPrintOrExport)
        ActionsFileMenu(eFileMenuAction.PrintDialog).AddVisibleBinding(btnPrintOrExport)

        ' Moving the database has a single ribbon binding.
        ActionsFileMenu(eFileMenuAction.MoveDatabase).AddVisibleBinding(barBtnMoveDatabase)

        ' Hiding to the tray is bound to one ribbon button and handled by fileMenuHideClick.
        ActionsFileMenu(eFileMenuAction.HideSTDL).AddVisibleBinding(barBtnHideToTray)

        ' The database info button is the only control bound to CurrentDatabaseInfo.
        ActionsFileMenu(eFileMenuAction.CurrentDatabaseInfo).AddVisibleBinding(barBtnDatabaseInfo)

        ' The import wizard button is bound to ImportWizard; the tool-specific import actions
        ' above each have their own ribbon button.
        ActionsFileMenu(eFileMenuAction.ImportWizard).AddVisibleBinding(barBtnImportWizard)
    End Sub


#End Region '" File Menu "

#Region " Edit menu "

    ''' <summary>
    ''' Creates ActionsEditMenu and wires the undo, clipboard, selection, cleanup and find commands.
    ''' As in the file menu, the field must be set before the first indexer call. Many actions here
    ''' are bound to controls on the ribbon, in the tree view and in the task pane, so a single
    ''' handler serves every place the command appears.
    ''' </summary>
    Private Sub InitializeEditMenu()

        '------------------------------------------------------------------------------------------------------------------------

        ActionsEditMenu = New ActionMenu(GetType(eEditMenuAction))

        '------------------------------------------------------------------------------------------------------------------------

        AddHandler ActionsEditMenu(eEditMenuAction.Undo).Execute, AddressOf menuActionUndo
        ' Redo has the same shape as Undo: one handler and one bound button.
        AddHandler ActionsEditMenu(eEditMenuAction.Redo).Execute, AddressOf menuActionRedo
        AddHandler ActionsEditMenu(eEditMenuAction.Cut).Execute, AddressOf menuActionCut
        AddHandler ActionsEditMenu(eEditMenuAction.Copy).Execute, AddressOf menuActionCopy
        AddHandler ActionsEditMenu(eEditMenuAction.Paste).Execute, AddressOf menuActionPaste
        ' PasteTasks receives a handler but no AddVisibleBinding call in this method; the paste
        ' buttons below are bound to the general Paste action instead.
        AddHandler ActionsEditMenu(eEditMenuAction.PasteTasks).Execute, AddressOf menuActionPasteTaskAsRootItem
        ' PasteAsSubtask is bound only to the task pane's barBtnPasteAsSubtask.
        AddHandler ActionsEditMenu(eEditMenuAction.PasteAsSubtask).Execute, AddressOf menuActionPasteTaskAsSubItem
        ' The two tree paste actions are kept apart from Paste and are bound only to the tree
        ' view's context-menu items.
        AddHandler ActionsEditMenu(eEditMenuAction.PasteTreeAsRootItem).Execute, AddressOf menuActionPasteTreeAsRootItem
        AddHandler ActionsEditMenu(eEditMenuAction.PasteTreeAsSubItem).Execute, AddressOf menuActionPasteTreeAsSubItem
        AddHandler ActionsEditMenu(eEditMenuAction.SelectAllTasks).Execute, AddressOf menuActionSelectAllTasks
        AddHandler ActionsEditMenu(eEditMenuAction.InvertSelection).Execute, AddressOf menuActionInvertSelection
        AddHandler ActionsEditMenu(eEditMenuAction.SelectAllDoneTasks).Execute, AddressOf menuActionSelectAllDoneTasks
        AddHandler ActionsEditMenu(eEditMenuAction.SelectAllUndoneTasks).Execute, AddressOf menuActionSelectAllUndoneTasks
        AddHandler ActionsEditMenu(eEditMenuAction.ClearSelection).Execute, AddressOf menuActionClearSelection
        ' The CleanTasksDialog action raises menuActionCleanDoneTasks and is bound to
        ' btnCleanDoneTasks.
        AddHandler ActionsEditMenu(eEditMenuAction.CleanTasksDialog).Execute, AddressOf menuActionCleanDoneTasks
        ' Find receives a handler but no binding in this method, while FindTasks is bound to
        ' btnFindTask.
        AddHandler ActionsEditMenu(eEditMenuAction.Find).Execute, AddressOf menuActionFind
        AddHandler ActionsEditMenu(eEditMenuAction.FindTasks).Execute, AddressOf menuActionFindTasks

        ' Undo last task tree task change
        ActionsEditMenu(eEditMenuAction.Undo).AddVisibleBinding(btnUndo)
        ' Redo last task tree task change (after an Undo)
        ActionsEditMenu(eEditMenuAction.Redo).AddVisibleBinding(btnRedo)
        ' Cut selected tasks
        ActionsEditMenu(eEditMenuAction.Cut).AddVisibleBinding(btnCut)
        ' Cut is bound to six controls across the ribbon, tree, spreadsheet, notes, tree context
        ' menu and task pane, and they all run menuActionCut, so a change to that handler affects
        ' all six.
        ActionsEditMenu(eEditMenuAction.Cut).AddVisibleBinding(btnCutTree)
        ActionsEditMenu(eEditMenuAction.Cut).AddVisibleBinding(btnSpreadsheetCut)
        ActionsEditMenu(eEditMenuAction.Cut).AddVisibleBinding(btnNotesCut)
        ActionsEditMenu(eEditMenuAction.Cut).AddVisibleBinding(uxTreeView.treeItemMenuCut)
        ' A uiTaskPane member; uiTaskPane must exist before this method runs, just as uxTreeView
        ' must.
        ActionsEditMenu(eEditMenuAction.Cut).AddVisibleBinding(uiTaskPane.barBtnCut)

        ' Copy selected tasks
        ActionsEditMenu(eEditMenuAction.Copy).AddVisibleBinding(btnCopy)
        ' Copy mirrors Cut control for control, so a new clipboard surface normally needs a line
        ' in both lists.
        ActionsEditMenu(eEditMenuAction.Copy).AddVisibleBinding(btnCopyTree)
        ActionsEditMenu(eEditMenuAction.Copy).AddVisibleBinding(btnSpreadsheetCopy)
        ActionsEditMenu(eEditMenuAction.Copy).AddVisibleBinding(btnNotesCopy)
        ActionsEditMenu(eEditMenuAction.Copy).AddVisibleBinding(uxTreeView.treeItemMenuCopy)
        ActionsEditMenu(eEditMenuAction.Copy).AddVisibleBinding(uiTaskPane.barBtnCopy)

        ' Paste cut/copied tasks
        ActionsEditMenu(eEditMenuAction.Paste).AddVisibleBinding(btnPaste)
        ' The tree's paste button uses the general Paste action, not the PasteTreeAs actions that
        ' the tree's context menus use.
        ActionsEditMenu(eEditMenuAction.Paste).AddVisibleBinding(btnSpreadsheetPaste)
        ActionsEditMenu(eEditMenuAction.Paste).AddVisibleBinding(btnPasteTree)

        ' Paste a copied/cut tree above the selected node
        ActionsEditMenu(eEditMenuAction.PasteTreeAsRootItem).AddVisibleBinding(uxTreeView.treeMenuPaste)
        ' Paste cut/copied tree inside or below a selected node
        ActionsEditMenu(eEditMenuAction.PasteTreeAsSubItem).AddVisibleBinding(uxTreeView.treeItemMenuPaste)

        ' The task view's context-menu paste also uses the general Paste action, while the task
        ' pane's subtask paste button has its own action.
        ActionsEditMenu(eEditMenuAction.Paste).AddVisibleBinding(uiTaskPane.taskViewMenuPaste)
        ' Paste cut/copied task inside or below a selected task
        ActionsEditMenu(eEditMenuAction.PasteAsSubtask).AddVisibleBinding(uiTaskPane.barBtnPasteAsSubtask)

        ' Mark all tasks as selected
        ActionsEditMenu(eEditMenuAction.SelectAllTasks).AddVisibleBinding(mnuSelectAllTasks)
        ' Select-all appears both in the main menu and in the task view's context menu, and both
        ' go through menuActionSelectAllTasks.
        ActionsEditMenu(eEditMenuAction.SelectAllTasks).AddVisibleBinding(uiTaskPane.taskViewMenuSelectAll)

        ' Reverse tasks selection
        ActionsEditMenu(eEditMenuAction.InvertSelection).AddVisibleBinding(mnuInvertSelection)

        ' Finished tasks only as selected
        ActionsEditMenu(eEditMenuAction.SelectAllDoneTasks).AddVisibleBinding(mnuSelectAllDoneTasks)
        ' Selecting done tasks is reachable from the main menu and from the task view's context
        ' menu.
        ActionsEditMenu(eEditMenuAction.SelectAllDoneTasks).AddVisibleBinding(uiTaskPane.taskViewMenuSelectDone)

        ' Unfinished tasks only as selected
        ActionsEditMenu(eEditMenuAction.SelectAllUndoneTasks).AddVisibleBinding(uiTaskPane.taskViewMenuSelectUndone)
        ' The undone-task selection has the same two bindings as the done-task selection, listed
        ' here in the opposite order.
        ActionsEditMenu(eEditMenuAction.SelectAllUndoneTasks).AddVisibleBinding(mnuSelectAllUndoneTasks)

        ' Uncheck all tasks
        ActionsEditMenu(eEditMenuAction.ClearSelection).AddVisibleBinding(mnuClearSelection)

        ' Only FindTasks is bound to a control here.
        ActionsEditMenu(eEditMenuAction.FindTasks).AddVisibleBinding(btnFindTask)

        ' Remove done tasks
        ActionsEditMenu(eEditMenuAction.CleanTasksDialog).AddVisibleBinding(btnCleanDoneTasks)

    End Sub


#End Region '" Edit Menu "


#Region " View menu "

    ''' <summary>
    ''' Creates ActionsViewMenu and then sets up four kinds of behaviour: plain commands, check
    ''' toggles with CheckOnClick, radio groups built with ActionGroup, and image sets selected by
    ''' key. The menu must exist before any of these steps, and each step indexes the same
    ''' ActionMenu instance.
    ''' </summary>
    Private Sub InitializeViewMenu()

        '------------------------------------------------------------------------------------------------------------------------

        ActionsViewMenu = New ActionMenu(GetType(eViewMenuAction))

        '------------------------------------------------------------------------------------------------------------------------

        AddHandler ActionsViewMenu(eViewMenuAction.ViewSelectedToDoList).Execute, AddressOf viewMenuViewSelectedToDoListClick
        ' Together with the line above and the one below, these are the three list-scope actions
        ' that are grouped as a radio set further down.
        AddHandler ActionsViewMenu(eViewMenuAction.ViewSelectedToDoListAndSubLists).Execute, AddressOf viewMenuViewSelectedToDoListAndSubListsClick
        AddHandler ActionsViewMenu(eViewMenuAction.ViewAllToDoLists).Execute, AddressOf viewMenuViewAllToDoListsClick
        AddHandler ActionsViewMenu(eViewMenuAction.ToggleAlwaysOnTop).Execute, AddressOf viewMenuToggleAlwaysOnTopClick
        AddHandler ActionsViewMenu(eViewMenuAction.NoFilter).Execute, AddressOf viewMenuNoFilterClick
        AddHandler ActionsViewMenu(eViewMenuAction.FilterItem).Execute, AddressOf viewMenuFilterItemClick
        AddHandler ActionsViewMenu(eViewMenuAction.ToggleViewHiddenTasks).Execute, AddressOf viewMenuToggleViewHiddenTasksClick
        ' Each skin action has its own handler, and the skin actions are later made check items
        ' and joined into one group.
        AddHandler ActionsViewMenu(eViewMenuAction.SkinBlue).Execute, AddressOf viewMenuSkinBlueClick
        AddHandler ActionsViewMenu(eViewMenuAction.SkinBlack).Execute, AddressOf viewMenuSkinBlackClick
        AddHandler ActionsViewMenu(eViewMenuAction.SkinSilver).Execute, AddressOf viewMenuSkinSilverClick
        AddHandler ActionsViewMenu(eViewMenuAction.SkinMetroWhite).Execute, AddressOf viewMenuSkinMetroWhiteClick
        AddHandler ActionsViewMenu(eViewMenuAction.SkinMetroLightGray).Execute, AddressOf viewMenuSkinMetroLightGrayClick
        AddHandler ActionsViewMenu(eViewMenuAction.SkinMetroDarkGray).Execute, AddressOf viewMenuSkinMetroDarkGrayClick
        AddHandler ActionsViewMenu(eViewMenuAction.SkinLight).Execute, AddressOf viewMenuSkinLightClick
        AddHandler ActionsViewMenu(eViewMenuAction.SkinDefault).Execute, AddressOf viewMenuSkinDefaultClick
        AddHandler ActionsViewMenu(eViewMenuAction.SkinWin7).Execute, AddressOf viewMenuSkinWin7Click
        AddHandler ActionsViewMenu(eViewMenuAction.ToggleFilterSubtasks).Execute, AddressOf viewMenuToggleFilterSubtasksClick
        AddHandler ActionsViewMenu(eViewMenuAction.ToggleTaskViewHeader).Execute, AddressOf viewMenuToggleTaskViewHeaderClick
        AddHandler ActionsViewMenu(eViewMenuAction.ToggleInfoPanel).Execute, AddressOf viewMenuToggleInfoPanelClick
        AddHandler ActionsViewMenu(eViewMenuAction.ToggleCalendarPanel).Execute, AddressOf viewMenuToggleCalendarPanelClick
        AddHandler ActionsViewMenu(eViewMenuAction.ToggleTree).Execute, AddressOf viewMenuToggleTreeClick
        AddHandler ActionsViewMenu(eViewMenuAction.ToggleNotesPanel).Execute, AddressOf viewMenuToggleNotesPanelClick
        AddHandler ActionsViewMenu(eViewMenuAction.AttachmentsPanelAlwaysHide).Execute, AddressOf viewMenuAttachmentsPanelAlwaysHideClick
        AddHandler ActionsViewMenu(eViewMenuAction.AttachmentsPanelAlwaysShow).Execute, AddressOf viewMenuAttachmentsPanelAlwaysShowClick
        AddHandler ActionsViewMenu(eViewMenuAction.AttachmentsPanelHideIfEmpty).Execute, AddressOf viewMenuAttachmentsPanelHideIfEmptyClick
        AddHandler ActionsViewMenu(eViewMenuAction.ToggleNotesFullScreenEditor).Execute, AddressOf viewMenuToggleNotesFullScreenEditorClick
        ' ToggleScheduler is the only view action whose handler does not follow the
        ' viewMenu...Click naming; it runs OnEnableSchedulerChanged.
        AddHandler ActionsViewMenu(eViewMenuAction.ToggleScheduler).Execute, AddressOf OnEnableSchedulerChanged

        ' visible tasks list behavior
        ActionsViewMenu(eViewMenuAction.ViewSelectedToDoList).AddVisibleBinding(barBtnToolViewSelectedList)
        ' These ribbon buttons are the only bindings for the three list-scope actions.
        ActionsViewMenu(eViewMenuAction.ViewSelectedToDoListAndSubLists).AddVisibleBinding(barBtnToolViewSelectedAndSublists)
        ActionsViewMenu(eViewMenuAction.ViewAllToDoLists).AddVisibleBinding(barBtnToolViewAllLists)

        ' Show or hide the full screen task details editor
        ActionsViewMenu(eViewMenuAction.ToggleNotesFullScreenEditor).AddVisibleBinding(btnNotesFullScreen)

        ' The scheduler button is bound like the other toggles, but ToggleScheduler is not given
        ' CheckOnClick in the list at the end of this method.
        ActionsViewMenu(eViewMenuAction.ToggleScheduler).AddVisibleBinding(btnEnableScheduler)

        ' FilterMenu gets a binding and images in this method but no Execute handler; the NoFilter
        ' and FilterItem actions carry the filter handlers.
        ActionsViewMenu(eViewMenuAction.FilterMenu).AddVisibleBinding(btnFilter)

        ' The subtask-filter check item is bound here, and its CheckOnClick is set at the end of
        ' the method.
        ActionsViewMenu(eViewMenuAction.ToggleFilterSubtasks).AddVisibleBinding(barChkFilterSubtasks)

        ' Set Blue skin for all the UI
        ActionsViewMenu(eViewMenuAction.SkinBlue).AddVisibleBinding(btnSkinBlue)
        ' Set Black skin for all the UI
        ActionsViewMenu(eViewMenuAction.SkinBlack).AddVisibleBinding(btnSkinBlack)
        ' Set Silver skin for all the UI
        ActionsViewMenu(eViewMenuAction.SkinSilver).AddVisibleBinding(btnSkinSilver)
        ' Set Windows 7 skin for all the UI
        ActionsViewMenu(eViewMenuAction.SkinWin7).AddVisibleBinding(btnSkinWin7)
        ' Set Metro White skin for all the UI
        ActionsViewMenu(eViewMenuAction.SkinMetroWhite).AddVisibleBinding(btnSkinMetroWhite)
        ' Set Metro Light Gray skin for all the UI
        ActionsViewMenu(eViewMenuAction.SkinMetroLightGray).AddVisibleBinding(btnSkinMetroLightGray)
        ' Set Metro Dark Gray skin for all the UI
        ActionsViewMenu(eViewMenuAction.SkinMetroDarkGray).AddVisibleBinding(btnSkinMetroDarkGray)
        ' Set Light skin for all the UI
        ActionsViewMenu(eViewMenuAction.SkinLight).AddVisibleBinding(btnSkinLight)
        ' Set default skin for all the UI
        ActionsViewMenu(eViewMenuAction.SkinDefault).AddVisibleBinding(btnSkinDefault)

        ' configure radio-menu item behavior
        ActionsViewMenu(eViewMenuAction.SkinBlue).CheckOnClick = True
        ' Each of the nine skin actions gets CheckOnClick. A new skin needs a line here, a binding
        ' above and an Add in the group below to behave like the existing ones.
        ActionsViewMenu(eViewMenuAction.SkinBlack).CheckOnClick = True
        ActionsViewMenu(eViewMenuAction.SkinSilver).CheckOnClick = True
        ActionsViewMenu(eViewMenuAction.SkinWin7).CheckOnClick = True
        ActionsViewMenu(eViewMenuAction.SkinMetroWhite).CheckOnClick = True
        ActionsViewMenu(eViewMenuAction.SkinMetroLightGray).CheckOnClick = True
        ActionsViewMenu(eViewMenuAction.SkinMetroDarkGray).CheckOnClick = True
        ActionsViewMenu(eViewMenuAction.SkinLight).CheckOnClick = True
        ActionsViewMenu(eViewMenuAction.SkinDefault).CheckOnClick = True

        ' set as check button radio group
        With New ActionGroup()
            ' Each Add takes the menu and an enum value, so the group refers to the action objects
            ' held by ActionsViewMenu. The order of the Add calls differs from the CheckOnClick
            ' list above.
            .Add(ActionsViewMenu, eViewMenuAction.SkinBlue)
            .Add(ActionsViewMenu, eViewMenuAction.SkinBlack)
            .Add(ActionsViewMenu, eViewMenuAction.SkinSilver)
            .Add(ActionsViewMenu, eViewMenuAction.SkinLight)
            .Add(ActionsViewMenu, eViewMenuAction.SkinMetroWhite)
            .Add(ActionsViewMenu, eViewMenuAction.SkinMetroLightGray)
            .Add(ActionsViewMenu, eViewMenuAction.SkinMetroDarkGray)
            .Add(ActionsViewMenu, eViewMenuAction.SkinWin7)
            .Add(ActionsViewMenu, eViewMenuAction.SkinDefault)
        End With

        ' Toggle if TaskView shows hidden tasks
        ActionsViewMenu(eViewMenuAction.ToggleViewHiddenTasks).AddVisibleBinding(btnDisableHideUntil)
        ' Toggle the header that shows the current view state.
        ActionsViewMenu(eViewMenuAction.ToggleTaskViewHeader).AddVisibleBinding(btnShowTaskViewHeader)
        ' Toggle the layout internal panel with task details
        ActionsViewMenu(eViewMenuAction.ToggleNotesPanel).AddVisibleBinding(btnShowNotesPanel)
        ' Toggle the layout internal panel with task options
        ActionsViewMenu(eViewMenuAction.ToggleInfoPanel).AddVisibleBinding(btnShowInfoPanel)

        ' Toggle the layout internal panel with the calendar
        ActionsViewMenu(eViewMenuAction.ToggleCalendarPanel).AddVisibleBinding(btnShowCalendarPanel)

        ' Toggle the layout internal panel with To-Do Lists tree
        ActionsViewMenu(eViewMenuAction.ToggleTree).AddVisibleBinding(btnShowTree)
        ' Toggle the main window always on top
        ActionsViewMenu(eViewMenuAction.ToggleAlwaysOnTop).AddVisibleBinding(btnAlwaysOnTop)
        ' Attachments panel always shows
        ActionsViewMenu(eViewMenuAction.AttachmentsPanelAlwaysShow).AddVisibleBinding(mnuAttachmentsPanelAlwaysShow)
        ' Attachments panel always hides
        ActionsViewMenu(eViewMenuAction.AttachmentsPanelAlwaysHide).AddVisibleBinding(mnuAttachmentsPanelAlwaysHide)
        ' Attachments panel hides if empty
        ActionsViewMenu(eViewMenuAction.AttachmentsPanelHideIfEmpty).AddVisibleBinding(mnuAttachmentsPanelHideIfEmpty)

        ' The View action is bound to btnViewMode and given three image keys. Each key is
        ' registered twice, once with a resource named for size 32 and once with one named for
        ' size 16. For example, "FolderHierarchy32" receives Folder_Hierarchy_32 here and
        ' Folder_Hierarchy_16 six lines down. No ImageKey is chosen for View in this method.
        ActionsViewMenu(eViewMenuAction.View).AddVisibleBinding(btnViewMode)
        ActionsViewMenu(eViewMenuAction.View).AddImage("FolderClosedFlat32", My.Resources.Folder_Closed_Flat_32_h_p)
        ActionsViewMenu(eViewMenuAction.View).AddImage("FolderHierarchy32", My.Resources.Folder_Hierarchy_32)
        ActionsViewMenu(eViewMenuAction.View).AddImage("FolderClosedMultiple32", My.Resources.FolderClosedMultiple_32)
        ' This reuses the key from the first AddImage call and pairs it with the 16-sized
        ' resource; the next two lines do the same for the other two keys, in a different order.
        ActionsViewMenu(eViewMenuAction.View).AddImage("FolderClosedFlat32", My.Resources.Folder_Closed_16)
        ActionsViewMenu(eViewMenuAction.View).AddImage("FolderClosedMultiple32", My.Resources.Folders_16)
        ActionsViewMenu(eViewMenuAction.View).AddImage("FolderHierarchy32", My.Resources.Folder_Hierarchy_16)

        ' FilterMenu registers both the gray and the white key, each with a 32-sized and a
        ' 16-sized resource, so the button can switch between the two images by key. It sets no
        ' ImageKey here.
        ActionsViewMenu(eViewMenuAction.FilterMenu).AddImage("FilterGray32", My.Resources.Filter_32_Gray)
        ActionsViewMenu(eViewMenuAction.FilterMenu).AddImage("FilterGray32", My.Resources.Filter_16_No)
        ActionsViewMenu(eViewMenuAction.FilterMenu).AddImage("FilterWhite32", My.Resources.Filter_32)
        ActionsViewMenu(eViewMenuAction.FilterMenu).AddImage("FilterWhite32", My.Resources.Filter_16)

        ' NoFilter registers only the gray key, and the line after next selects it, so ImageKey
        ' names a key that was added just before.
        ActionsViewMenu(eViewMenuAction.NoFilter).AddImage("FilterGray32", My.Resources.Filter_32_Gray)
        ActionsViewMenu(eViewMenuAction.NoFilter).AddImage("FilterGray32", My.Resources.Filter_16_No)
        ActionsViewMenu(eViewMenuAction.NoFilter).ImageKey = "FilterGray32"

        ' FilterItem registers only the white key, in both sizes, and then selects it.
        ActionsViewMenu(eViewMenuAction.FilterItem).AddImage("FilterWhite32", My.Resources.Filter_32)
        ActionsViewMenu(eViewMenuAction.FilterItem).AddImage("FilterWhite32", My.Resources.Filter_16)
        ActionsViewMenu(eViewMenuAction.FilterItem).ImageKey = "FilterWhite32"


        ' set as check button radio group
        With New ActionGroup()
            ' visible tasks list behavior
            .Add(ActionsViewMenu, eViewMenuAction.ViewSelectedToDoList)
            ' The three list-scope actions form one group and are bound to the three ribbon
            ' buttons above.
            .Add(ActionsViewMenu, eViewMenuAction.ViewSelectedToDoListAndSubLists)
            .Add(ActionsViewMenu, eViewMenuAction.ViewAllToDoLists)
        End With
        ' set as check button radio group
        With New ActionGroup()
            ' attachments panel behavior
            .Add(ActionsViewMenu, eViewMenuAction.AttachmentsPanelAlwaysHide)
            ' The three attachments-panel modes form their own group, separate from the list-scope
            ' group.
            .Add(ActionsViewMenu, eViewMenuAction.AttachmentsPanelAlwaysShow)
            .Add(ActionsViewMenu, eViewMenuAction.AttachmentsPanelHideIfEmpty)
        End With


        ' These eight toggles are made check items. ToggleNotesFullScreenEditor and
        ' ToggleScheduler are not in this list, although both are bound to buttons above.
        ActionsViewMenu(eViewMenuAction.ToggleViewHiddenTasks).CheckOnClick = True
        ActionsViewMenu(eViewMenuAction.ToggleFilterSubtasks).CheckOnClick = True
        ActionsViewMenu(eViewMenuAction.ToggleTaskViewHeader).CheckOnClick = True
        ActionsViewMenu(eViewMenuAction.ToggleNotesPanel).CheckOnClick = True
        ActionsViewMenu(eViewMenuAction.ToggleInfoPanel).CheckOnClick = True
        ActionsViewMenu(eViewMenuAction.ToggleTree).CheckOnClick = True
        ActionsViewMenu(eViewMenuAction.ToggleCalendarPanel).CheckOnClick = True
        ' Always-on-top is the last check toggle, and viewMenuToggleAlwaysOnTopClick handles it.
        ActionsViewMenu(eViewMenuAction.ToggleAlwaysOnTop).CheckOnClick = True

    End Sub

#End Region '" View Menu "


#End Region '" Menu Actions "

#End Region ' Actions
End Class
