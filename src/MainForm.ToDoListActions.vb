' Gives the to-do tree its commands. One ActionMenu is built from the eToDoListMenuAction enum,
' and a handler is attached to each action's Execute event. Toolbar buttons and uxTreeView
' context-menu items are then registered with those actions, so several controls share one
' handler. InitializeMenuActions must run after those controls exist, because it passes them to
' RegisterControl. If the TaskManagement feature is absent, the task buttons are also routed to
' the to-do list actions and two systray items are hidden.
Partial Class MainForm
    Inherits FormBase
    Implements IRibbonHost

    ''' <summary>
    ''' Holds the single action menu for every to-do list command. It is Nothing until
    ''' InitializeMenuActions assigns it, so code that indexes it must run after that call.
    ''' </summary>
    Friend WithEvents ActionsToDoListMenu As ActionMenu
    ''' <summary>
    ''' Each call builds a fresh ActionMenu and attaches handlers and controls to the new actions.
    ''' Handlers are wired first, then controls, then the feature-dependent task buttons, then the
    ''' icon-size group.
    ''' </summary>
    Private Sub InitializeMenuActions()
        ' Create the global action handler
        ActionsToDoListMenu = New ActionMenu(GetType(eToDoListMenuAction))

        ' Indexing the menu by an enum member returns the action for that member. AddToDoList runs
        ' OnAddToDoListNoMenu, and that same action later also serves btnAddTask when task
        ' management is unavailable.
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.AddToDoList).Execute, AddressOf OnAddToDoListNoMenu
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.AddRootToDoList).Execute, AddressOf OnAddRootToDoList
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.AddSubToDoList).Execute, AddressOf OnAddSubToDoList
        ' Memos and spreadsheets each come in three actions (plain, Sub and Root), and each action
        ' has its own handler.
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.AddMemo).Execute, AddressOf OnAddMemo
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.AddSubMemo).Execute, AddressOf OnAddSubMemo
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.AddRootMemo).Execute, AddressOf OnAddRootMemo
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.AddSpreadsheet).Execute, AddressOf OnAddSpreadsheet
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.AddSubSpreadsheet).Execute, AddressOf OnAddSubSpreadsheet
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.AddRootSpreadsheet).Execute, AddressOf OnAddRootSpreadsheet
        ' The edit, delete and move actions below are the ones that the task buttons reuse when
        ' the TaskManagement feature is missing.
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.EditToDoList).Execute, AddressOf OnEditToDoList
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.DeleteToDoList).Execute, AddressOf OnDeleteToDoList
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.DeleteToDoListPermanently).Execute, AddressOf OnDeleteToDoListPermanently
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListUp).Execute, AddressOf OnMoveToDoListUp
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListDown).Execute, AddressOf OnMoveToDoListDown
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListLeft).Execute, AddressOf OnMoveToDoListLeft
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListRight).Execute, AddressOf OnMoveToDoListRight
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.CollapseAll).Execute, AddressOf OnCollapseAll
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.ExpandAll).Execute, AddressOf OnExpandAll
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.CustomizeTree).Execute, AddressOf OnCustomizeTree
        ' Each of the four icon-size actions has its own handler. These four are the only actions
        ' passed to SyncImageCaption at the end of the method.
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.IconSize16).Execute, AddressOf OnIconSize16
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.IconSize24).Execute, AddressOf OnIconSize24
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.IconSize32).Execute, AddressOf OnIconSize32
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.IconSize48).Execute, AddressOf OnIconSize48
        AddHandler ActionsToDoListMenu(eToDoListMenuAction.PerformAZSort).Execute, AddressOf OnPerformAZSort

        ' Add the actions to the global menu
        ActionsToDoListMenu(eToDoListMenuAction.AddToDoList).RegisterControl(btnAddToDoList)
        ' One action can own several controls. Here AddToDoList is reached from both the toolbar
        ' button and the tree item context menu.
        ActionsToDoListMenu(eToDoListMenuAction.AddToDoList).RegisterControl(uxTreeView.treeItemMenuAddList)
        ' Root-level adds are registered on the treeMenu-prefixed items, and item-level adds on
        ' the treeItemMenu-prefixed items and buttons.
        ActionsToDoListMenu(eToDoListMenuAction.AddRootToDoList).RegisterControl(uxTreeView.treeMenuAddTree)

        ActionsToDoListMenu(eToDoListMenuAction.AddSubToDoList).RegisterControl(btnAddSubToDoList)
        ActionsToDoListMenu(eToDoListMenuAction.AddSubToDoList).RegisterControl(uxTreeView.treeItemMenuAddSublist)

        ActionsToDoListMenu(eToDoListMenuAction.AddSpreadsheet).RegisterControl(btnAddSpreadsheet)
        ActionsToDoListMenu(eToDoListMenuAction.AddSubSpreadsheet).RegisterControl(btnAddSubSpreadsheet)
        ' AddRootSpreadsheet is registered on only one control, the
        ' uxTreeView.treemenuAddSpreadsheet item.
        ActionsToDoListMenu(eToDoListMenuAction.AddRootSpreadsheet).RegisterControl(uxTreeView.treemenuAddSpreadsheet)
        ActionsToDoListMenu(eToDoListMenuAction.AddSpreadsheet).RegisterControl(uxTreeView.treeItemMenuAddSpreadsheet)
        ActionsToDoListMenu(eToDoListMenuAction.AddSubSpreadsheet).RegisterControl(uxTreeView.treeItemMenuAddSubSpreadsheet)

        ' Memo registration follows the spreadsheet pattern: each plain and Sub action goes to
        ' both a tree item menu entry and a button, while the Root action goes to the treeMenu
        ' entry only.
        ActionsToDoListMenu(eToDoListMenuAction.AddMemo).RegisterControl(uxTreeView.treeItemMenuAddMemo)
        ActionsToDoListMenu(eToDoListMenuAction.AddMemo).RegisterControl(btnAddMemo)
        ActionsToDoListMenu(eToDoListMenuAction.AddRootMemo).RegisterControl(uxTreeView.treeMenuAddMemo)
        ActionsToDoListMenu(eToDoListMenuAction.AddSubMemo).RegisterControl(uxTreeView.treeItemMenuAddSubMemo)
        ActionsToDoListMenu(eToDoListMenuAction.AddSubMemo).RegisterControl(btnAddSubMemo)

        ActionsToDoListMenu(eToDoListMenuAction.EditToDoList).RegisterControl(uxTreeView.treeItemMenuEdit)
        ActionsToDoListMenu(eToDoListMenuAction.EditToDoList).RegisterControl(btnEditTreeItem)
        ActionsToDoListMenu(eToDoListMenuAction.DeleteToDoList).RegisterControl(uxTreeView.treeItemMenuDelete)
        ActionsToDoListMenu(eToDoListMenuAction.DeleteToDoList).RegisterControl(btnDeleteTreeItem)
        ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListUp).RegisterControl(uxTreeView.treeItemMenuMoveUp)
        ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListUp).RegisterControl(btnMoveTreeItemUp)
        ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListDown).RegisterControl(uxTreeView.treeItemMenuMoveDown)
        ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListDown).RegisterControl(btnMoveTreeItemDown)
        ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListLeft).RegisterControl(uxTreeView.treeItemMenuMoveLeft)
        ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListLeft).RegisterControl(btnMoveTreeItemLeft)
        ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListRight).RegisterControl(uxTreeView.treeItemMenuMoveRight)
        ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListRight).RegisterControl(btnMoveTreeItemRight)

        ' ExpandAll is registered on the tree menu and a button here. Its counterpart CollapseAll
        ' gets its button on the next line and its tree menu item further down.
        ActionsToDoListMenu(eToDoListMenuAction.ExpandAll).RegisterControl(uxTreeView.treeMenuExpand)
        ActionsToDoListMenu(eToDoListMenuAction.ExpandAll).RegisterControl(btnTreeExpandAll)
        ActionsToDoListMenu(eToDoListMenuAction.CollapseAll).RegisterControl(btnTreeCollapseAll)

        ' Each size action is registered twice, once on the treeMenu icon entry and once on the
        ' matching treeItemMenu entry, which gives eight registrations for four actions.
        ActionsToDoListMenu(eToDoListMenuAction.IconSize16).RegisterControl(uxTreeView.treeMenuIconSmall)
        ActionsToDoListMenu(eToDoListMenuAction.IconSize24).RegisterControl(uxTreeView.treeMenuIconMedium)
        ActionsToDoListMenu(eToDoListMenuAction.IconSize32).RegisterControl(uxTreeView.treeMenuIconLarge)
        ActionsToDoListMenu(eToDoListMenuAction.IconSize48).RegisterControl(uxTreeView.treeMenuIconExtra)
        ActionsToDoListMenu(eToDoListMenuAction.IconSize16).RegisterControl(uxTreeView.treeItemMenuIconSmall)
        ActionsToDoListMenu(eToDoListMenuAction.IconSize24).RegisterControl(uxTreeView.treeItemMenuIconMedium)
        ActionsToDoListMenu(eToDoListMenuAction.IconSize32).RegisterControl(uxTreeView.treeItemMenuIconLarge)
        ActionsToDoListMenu(eToDoListMenuAction.IconSize48).RegisterControl(uxTreeView.treeItemMenuIconExtra)

        ' A-Z sort is registered on three controls: the tree menu, the tree item menu and the
        ' toolbar button.
        ActionsToDoListMenu(eToDoListMenuAction.PerformAZSort).RegisterControl(uxTreeView.treeMenuAzSort)
        ActionsToDoListMenu(eToDoListMenuAction.PerformAZSort).RegisterControl(uxTreeView.treeItemMenuAzSort)
        ActionsToDoListMenu(eToDoListMenuAction.PerformAZSort).RegisterControl(btnTreeAZSort)

        ' This completes CollapseAll's registrations alongside btnTreeCollapseAll above.
        ActionsToDoListMenu(eToDoListMenuAction.CollapseAll).RegisterControl(uxTreeView.treeMenuCollapse)
        ' CustomizeTree is also registered on three controls, like PerformAZSort.
        ActionsToDoListMenu(eToDoListMenuAction.CustomizeTree).RegisterControl(uxTreeView.treeMenuCustomize)
        ActionsToDoListMenu(eToDoListMenuAction.CustomizeTree).RegisterControl(uxTreeView.treeItemMenuCustomize)
        ActionsToDoListMenu(eToDoListMenuAction.CustomizeTree).RegisterControl(btnTreeCustomize)

        ' The registration only happens when the feature is missing. In that case the task buttons
        ' act through the to-do list actions and their handlers.
        If Not AppServices.FeatureManager.HasFeature(Tellenia.Stdlw.eFeature.TaskManagement) Then
            ' This is a second control for AddToDoList, alongside btnAddToDoList and
            ' treeItemMenuAddList.
            ActionsToDoListMenu(eToDoListMenuAction.AddToDoList).RegisterControl(btnAddTask)
            ActionsToDoListMenu(eToDoListMenuAction.EditToDoList).RegisterControl(btnEditTask)
            ActionsToDoListMenu(eToDoListMenuAction.DeleteToDoList).RegisterControl(btnDeleteTask)
            ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListUp).RegisterControl(btnMoveTaskUp)
            ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListDown).RegisterControl(btnMoveTaskDown)
            ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListLeft).RegisterControl(btnMoveTaskLeft)
            ActionsToDoListMenu(eToDoListMenuAction.MoveToDoListRight).RegisterControl(btnMoveTaskRight)

            ' The two systray add entries get no action here and are hidden only in the branch
            ' without task management.
            systrayMenuAdd.Visible = False
            systrayMenuAddMulti.Visible = False
        End If


        ' The ActionGroup is a local that is not stored anywhere in this method. It receives the
        ' menu together with each icon-size enum value in turn.
        Dim tree As New ActionGroup()
        ' It is called once for each of the four icon sizes, in ascending order, always with the
        ' same ActionsToDoListMenu.
        tree.SyncImageCaption(ActionsToDoListMenu, eToDoListMenuAction.IconSize16)
        tree.SyncImageCaption(ActionsToDoListMenu, eToDoListMenuAction.IconSize24)
        tree.SyncImageCaption(ActionsToDoListMenu, eToDoListMenuAction.IconSize32)
        tree.SyncImageCaption(ActionsToDoListMenu, eToDoListMenuAction.IconSize48)
    End Sub

End Class
