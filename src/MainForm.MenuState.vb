' Brings the main form's ribbon, task menus, task pane, notes and attachments area, undo/redo
' buttons, view-mode menu and filter menu into line with the current tree selection, the open
' repository and the enabled features. UpdateTaskMenuState derives selection flags from
' SelectedTreeGuid, uiTaskPane.m() and the grid's selected rows, uses them to switch actions,
' captions and glyphs, calls UpdateMoveMenuState, and then loads or clears the notes and
' attachments for the selection. UpdateUndoRedoMenu reads undo/redo state from a different source
' depending on LastFocused, and HandleModelChanged and HandleCommandStateChanged both rerun it.
' RebuildFilterMenu repopulates the filter popup and then calls UpdateFilterMenu and
' UpdateContentHeader, and HandleFilterSelected may clear ActiveFilterId before that rebuild.
Imports ComponentOwl.BetterListView
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraSpreadsheet.UI
Imports Tellenia.Stdlw

Partial Class MainForm
    Inherits FormBase

#Region "Main form controls"

    Friend WithEvents RibbonPageAttachments As RibbonPage
    Friend WithEvents RibbonPageCategoryTask As RibbonPageCategory
    Friend WithEvents ActionsEditMenu As ActionMenu
    Friend WithEvents ActionsViewMenu As ActionMenu
    ''' <summary>
    ''' Several methods below check notesHelper and attachmentsHelper for Nothing before use, so any
    ''' new code that can run before they are assigned needs the same check.
    ''' </summary>
    Friend WithEvents notesHelper As NotesHelper
    Friend WithEvents attachmentsHelper As AttachmentsHelper
#End Region

#Region " --- Methods: Main menu, Tasks --- "
    ''' <summary>
    ''' Builds three selection flags, then takes the enabling branch only when a tree item is
    ''' selected and TaskManagement is on. The notes and attachments pages, the notes content and
    ''' the spreadsheet hiding that follow the branch run on every call, whichever branch was taken.
    ''' </summary>
    Private Sub UpdateTaskMenuState(ByVal forceUpdate As Boolean, ByVal previousChanges As ChangeSet3, ByVal currentChanges As ChangeSet3)

        ' Read only in the disabling branch, where an empty tree also switches off the view handle
        ' and the subtask actions.
        Dim hasTreeNodes As Boolean = (Me.uxTreeView.tvTree.Nodes.Count <> 0)

        ' -----------------------------------------------------------------------------------------------
        ' Get the selected tasks & check if any are done
        ' -----------------------------------------------------------------------------------------------

        Dim taskSelected As Boolean = Me.SelectedTreeGuid.HasValue
        ' Both flags need a tree selection as well as items in uiTaskPane.m(). For example,
        ' SelectedTreeGuid set with Count = 3 gives onlyOneTaskSelected False and
        ' canEditOrViewTask True, and with no SelectedTreeGuid both are False whatever the count.
        Dim onlyOneTaskSelected As Boolean = (taskSelected AndAlso (Me.uiTaskPane.m().Count = 1))
        Dim canEditOrViewTask As Boolean = (taskSelected AndAlso (Me.uiTaskPane.m().Count > 0))

        ' Get flags of done tasks
        Dim doneTasksSelected As Boolean = False
        Dim undoneTasksSelected As Boolean = False
        ' Only grid rows whose checkbox appearance is CheckBox are counted. The first such row
        ' sets doneTasksSelected, and any such row that is unchecked also sets
        ' undoneTasksSelected.
        If canEditOrViewTask Then
            For Each selectedItem As TaskListItem In Me.uiTaskPane.Grid.SelectedRows
                If selectedItem.CheckBoxAppearance = BetterListViewCheckBoxAppearance.CheckBox Then
                    doneTasksSelected = True
                    If Not selectedItem.Checked Then undoneTasksSelected = True
                    ' Neither flag is ever reset to False, so the loop stops as soon as both are
                    ' set.
                    If doneTasksSelected And undoneTasksSelected Then Exit For
                End If
            Next
        End If

        If (taskSelected AndAlso AppServices.FeatureManager.av(eFeature.TaskManagement)) Then

            ' -----------------------------------------------------------------------------------------------
            ' Set tasks actions to correct availability
            ' -----------------------------------------------------------------------------------------------

            Me._editTaskEnableToggle.b(True)
            Me._menuItemHandleView.b(True)

            Me.uiTaskPane.Enabled = True

            ' Edit menu
            ActionsTaskMenu(eTasksMenuAction.EditTask).Enabled = onlyOneTaskSelected
            ' EditTask needs exactly one task, while the EditTaskMenu entry accepts one or more.
            ActionsTaskMenu(eTasksMenuAction.EditTaskMenu).Enabled = canEditOrViewTask

            ' Edit menu and toolbar button
            If (Not onlyOneTaskSelected) Then
                ' Enable edit button as drop-down
                Me.btnEditTask.ActAsDropDown = True

                ' Set edit menu
                If (Not Me.mnuEditTask.Enabled AndAlso canEditOrViewTask) Then
                    ' Selected tasks have no properties to edit
                    Me.mnuEditTask.Caption = StringTable.a(166368)
                Else
                    Me.mnuEditTask.Caption = StringTable.a(121180)
                End If

                ' Caption is two table strings with the selection count between them. With Count =
                ' 3 it reads prefix & "3" & suffix.
                Me.mnuStickyNoteCreate.Caption = StringTable.a(165902) & Me.uiTaskPane.m().Count & StringTable.a(18645)
            Else
                ' Set edit button to not toggle drop-down but show edit screen (quick edit) on click
                Me.mnuEditTask.Caption = StringTable.a(121180)
                ' With a single task the edit button runs its click action instead of opening a
                ' drop-down.
                Me.btnEditTask.ActAsDropDown = False

                Me.mnuStickyNoteCreate.Caption = StringTable.a(156162)
            End If

            ' Sticky note button
            If (Not canEditOrViewTask) Then
                Me.btnTaskStickyNote.ActAsDropDown = True
            Else
                Me.btnTaskStickyNote.ActAsDropDown = False
            End If

            ' Sticky note menu
            ActionsTaskMenu(eTasksMenuAction.StickyNoteCreate).Enabled = canEditOrViewTask

            If (onlyOneTaskSelected) Then
                ' With a single task, Close depends only on whether the first guid from
                ' TaskGuidSelector.GuidsOf has a sticky note.
                ActionsTaskMenu(eTasksMenuAction.StickyNoteClose).Enabled = DataModels.ModelTasks.HasStickyNote(TaskGuidSelector.GuidsOf(Me.uiTaskPane.m()).First())

                Me.mnuStickyNoteClose.Caption = StringTable.a(165937)
            ElseIf (canEditOrViewTask) Then
                Dim canCloseStickyNotes As Boolean = False
                ' With several tasks, Close is enabled as soon as any one of them has a sticky
                ' note. The loop stops at the first match.
                For Each taskGuid As Guid In TaskGuidSelector.GuidsOf(Me.uiTaskPane.m())
                    If (DataModels.ModelTasks.HasStickyNote(taskGuid)) Then
                        canCloseStickyNotes = True
                        Exit For
                    End If
                Next

                ActionsTaskMenu(eTasksMenuAction.StickyNoteClose).Enabled = canCloseStickyNotes

                Me.mnuStickyNoteClose.Caption = StringTable.a(165924)
            Else
                ' Reached when a tree item is selected but uiTaskPane.m() is empty.
                ActionsTaskMenu(eTasksMenuAction.StickyNoteClose).Enabled = False
            End If

            ' Other menus
            ActionsTaskMenu(eTasksMenuAction.AddSubtask).Enabled = onlyOneTaskSelected
            ' Subtask and mail actions need exactly one task, while delete and print accept
            ' several.
            ActionsTaskMenu(eTasksMenuAction.AddMultipleSubtasks).Enabled = onlyOneTaskSelected
            ActionsTaskMenu(eTasksMenuAction.DeleteTask).Enabled = canEditOrViewTask
            ActionsTaskMenu(eTasksMenuAction.PrintTask).Enabled = canEditOrViewTask
            ActionsTaskMenu(eTasksMenuAction.MailTask).Enabled = onlyOneTaskSelected

            ' Can at least one be marked as done
            ActionsTaskMenu(eTasksMenuAction.SetTaskDone).Enabled = doneTasksSelected
            ' All three done/undone actions share doneTasksSelected, so they are always enabled or
            ' disabled together.
            ActionsTaskMenu(eTasksMenuAction.SetTaskUndone).Enabled = doneTasksSelected
            ActionsTaskMenu(eTasksMenuAction.SetTaskDoneUndone).Enabled = doneTasksSelected

            ' Quick edit menu
            Me.ActionsTaskMenu(eTasksMenuAction.QuickEdit).Enabled = _
                          (canEditOrViewTask AndAlso AppServices.FeatureManager.av(eFeature.QuickEdit))

            ' Move actions are re-evaluated only in this branch. The disabling branch leaves them
            ' untouched.
            Me.UpdateMoveMenuState()

            ' -----------------------------------------------------------------------------------------------
            ' Set views to correct availability
            ' -----------------------------------------------------------------------------------------------

            ' Set view-mode menus
            Me.ActionsViewMenu(eViewMenuAction.View).Enabled = AppServices.FeatureManager.av(eFeature.ViewMode)
            ' The four view-mode actions follow the ViewMode feature alone, not the selection.
            Me.ActionsViewMenu(eViewMenuAction.ViewSelectedToDoList).Enabled = AppServices.FeatureManager.av(eFeature.ViewMode)
            Me.ActionsViewMenu(eViewMenuAction.ViewSelectedToDoListAndSubLists).Enabled = AppServices.FeatureManager.av(eFeature.ViewMode)
            Me.ActionsViewMenu(eViewMenuAction.ViewAllToDoLists).Enabled = AppServices.FeatureManager.av(eFeature.ViewMode)

            ' The three filter actions follow the Filter feature alone.
            Me.ActionsViewMenu(eViewMenuAction.FilterMenu).Enabled = AppServices.FeatureManager.av(eFeature.Filter)
            Me.ActionsViewMenu(eViewMenuAction.FilterItem).Enabled = AppServices.FeatureManager.av(eFeature.Filter)
            Me.ActionsViewMenu(eViewMenuAction.NoFilter).Enabled = AppServices.FeatureManager.av(eFeature.Filter)

            ' -----------------------------------------------------------------------------------------------
            ' Set some menu-specific variables
            ' -----------------------------------------------------------------------------------------------

            If (undoneTasksSelected) Then
                ' Button
                Me.btnMarkTaskDone.Caption = StringTable.a(165966)
                ' The button's caption, Tag, large glyph and both tooltip texts switch together
                ' between two sets, chosen by undoneTasksSelected.
                DirectCast(Me.btnMarkTaskDone, BarItem).Tag = StringTable.a(165956)
                Me.btnMarkTaskDone.LargeGlyph = My.Resources.Task_Done_Complete_32

                ' Button tooltip
                DirectCast(Me.btnMarkTaskDone.SuperTip.Items(0), ToolTipTitleItem).Text = StringTable.a(166012)
                ' SuperTip must already hold a ToolTipTitleItem at index 0 and a ToolTipItem at
                ' index 1, otherwise these casts or index lookups throw.
                DirectCast(Me.btnMarkTaskDone.SuperTip.Items(1), ToolTipItem).Text = StringTable.a(166005)
            Else
                ' Button
                Me.btnMarkTaskDone.Caption = StringTable.a(166029)
                DirectCast(Me.btnMarkTaskDone, BarItem).Tag = StringTable.a(166073)
                ' This set is also used when no selected row has a checkbox, because
                ' undoneTasksSelected then stays False.
                Me.btnMarkTaskDone.LargeGlyph = My.Resources.Task_Set_Undone_32

                ' Button tooltip
                DirectCast(Me.btnMarkTaskDone.SuperTip.Items(0), ToolTipTitleItem).Text = StringTable.a(158146)
                DirectCast(Me.btnMarkTaskDone.SuperTip.Items(1), ToolTipItem).Text = StringTable.a(166071)
            End If

        Else
            ' Disable controls on right panel
            Me._editTaskEnableToggle.b(False)

            ' The task pane is disabled when nothing is selected in the tree or TaskManagement is
            ' off.
            Me.uiTaskPane.Enabled = False

            ' The view handle and subtask actions are switched off only when the tree has no
            ' nodes. With nodes present they keep their earlier state.
            If (Not hasTreeNodes) Then
                Me._menuItemHandleView.b(False)
                ActionsTaskMenu(eTasksMenuAction.AddMultipleSubtasks).Enabled = False
                ActionsTaskMenu(eTasksMenuAction.AddSubtask).Enabled = False
            End If
        End If

        ' -----------------------------------------------------------------------------------------------
        ' Set notes & attachments to correct availability
        ' -----------------------------------------------------------------------------------------------

        pnlNotesContainer.Enabled = onlyOneTaskSelected
        ' The notes and attachments pages appear only for a single task with the matching feature
        ' on. The notes container is enabled for a single task regardless of features.
        Me.RibbonPageNotes.Visible = (onlyOneTaskSelected AndAlso AppServices.FeatureManager.av(eFeature.NotesAdvanced))
        Me.RibbonPageAttachments.Visible = (onlyOneTaskSelected AndAlso AppServices.FeatureManager.av(eFeature.Attachments))

        ' -----------------------------------------------------------------------------------------------
        ' Set ribbons to correct availability
        ' -----------------------------------------------------------------------------------------------

        Me.RibbonPageCategoryTask.Text = StringTable.a(10478)

        ' Disable spreadsheet ribbon
        Me.RibbonPageSpreadSheet.Visible = False

        ' Disable sheet-specific pages
        Me.RibbonPageSpreadsheetSortAndView.Visible = False

        ' -----------------------------------------------------------------------------------------------
        ' Set notes & attachments to correct content
        ' -----------------------------------------------------------------------------------------------

        Me.UpdateNotesLabel()
        Me.uiTaskPane.Grid.e()

        ' For a single task, the guid comes from the first item of uiTaskPane.m(). A new
        ' AttachmentSet is assigned to attachmentsHelper.Parent on every call.
        If (onlyOneTaskSelected) Then
            ' Show notes & attachment of 1st selected task
            Dim selectedTaskGuid As Guid = Me.uiTaskPane.m().First().Guid
            ' The note is pushed into the editor only while _isNotesLoaded is False, and this
            ' method never sets that flag.
            If (Not Me._isNotesLoaded) Then DataModels.ModelTasks.ShowNoteInEditor(selectedTaskGuid, Me.notesHelper, True)
            Me.attachmentsHelper.Parent = New AttachmentSet(selectedTaskGuid, AttachmentKind.a)
            Me.uxTaskInfoPanel.ShowTask(Me.uiTaskPane.m().First())
        Else
            ' Otherwise the info panel gets Nothing, and each helper is cleared only if it exists.
            Me.uxTaskInfoPanel.ShowTask(Nothing)
            ' Set notes & attachment to empty
            If (Me.notesHelper IsNot Nothing) Then Me.notesHelper.i()
            If (Me.attachmentsHelper IsNot Nothing) Then Me.attachmentsHelper.ck()
        End If

        ' On every call the notes box is shown and the spreadsheet is hidden and disabled,
        ' whatever the selection.
        Me.rtbNotes.Visible = True

        ' -----------------------------------------------------------------------------------------------

        Me.uiSpreadsheet.Visible = False

        Me.uiSpreadsheet.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns the stored setting only when the Attachments feature is on. Otherwise it returns
    ''' Hide, so UpdateAttachmentsVisibility hides the panel whatever the setting says.
    ''' </summary>
    Private ReadOnly Property AttachmentsPanelVisible As Tellenia.eMain_AttachmentsPanel_Visible
        Get
            If AppServices.FeatureManager.av(eFeature.Attachments) Then
                Return AppContext.Settings.q.ax.Visible
            Else
                Return Tellenia.eMain_AttachmentsPanel_Visible.Hide
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds one rule object per direction over uiTaskPane, with up and down sharing TaskMoveRule
    ''' (False for up, True for down). Each action's Enabled comes from that rule's o().
    ''' </summary>
    Private Sub UpdateMoveMenuState()

        Dim canMoveUp As New TaskMoveRule(uiTaskPane, False)
        Dim canMoveDown As New TaskMoveRule(uiTaskPane, True)
        Dim canMoveLeft As New TaskLeftMoveRule(uiTaskPane)
        Dim canMoveRight As New TaskRightMoveRule(uiTaskPane)

        ActionsTaskMenu(eTasksMenuAction.MoveTaskUp).Enabled = canMoveUp.o()
        ActionsTaskMenu(eTasksMenuAction.MoveTaskDown).Enabled = canMoveDown.o()
        ActionsTaskMenu(eTasksMenuAction.MoveTaskLeft).Enabled = canMoveLeft.o()
        ActionsTaskMenu(eTasksMenuAction.MoveTaskRight).Enabled = canMoveRight.o()

    End Sub

    ''' <summary>
    ''' Friend entry point so code outside this partial class can re-evaluate the move actions.
    ''' </summary>
    Friend Sub RefreshMoveMenu()
        Me.UpdateMoveMenuState()
    End Sub

    ''' <summary>
    ''' Computes one flag and applies it to both the splitter and the attachments panel, so they are
    ''' always shown or hidden together.
    ''' </summary>
    Private Sub UpdateAttachmentsVisibility()

        Dim show As Boolean = True

        Dim ShouldAttachmemtsPanelBeVisible As Boolean = show
        ' With HideIfNoAttachment the panel is visible only when attachmentsHelper exists and cp()
        ' is False, so a Nothing helper hides it. Hide hides it, and any other value shows it.
        Select Case Me.AttachmentsPanelVisible
            Case Tellenia.eMain_AttachmentsPanel_Visible.HideIfNoAttachment
                ShouldAttachmemtsPanelBeVisible = (Me.attachmentsHelper IsNot Nothing) AndAlso (Not Me.attachmentsHelper.cp())
            Case Tellenia.eMain_AttachmentsPanel_Visible.Hide
                ShouldAttachmemtsPanelBeVisible = False
            Case Else
                ShouldAttachmemtsPanelBeVisible = True
        End Select

        Me.spltNotesAttachments.Visible = ShouldAttachmemtsPanelBeVisible
        Me.pnlAttachments.Visible = ShouldAttachmemtsPanelBeVisible
    End Sub

    ''' <summary>
    ''' Picks the source of undo/redo state from LastFocused, then sets Enabled, the captions, the
    ''' second tooltip item and the shortcuts of both buttons.
    ''' </summary>
    Private Sub UpdateUndoRedoMenu()

        Dim undoEnabled As Boolean = False
        Dim redoEnabled As Boolean = False
        Dim undoName As String = String.Empty
        Dim redoName As String = String.Empty
        Dim undoCaption As String
        Dim undoSuperTip As String
        Dim redoCaption As String
        Dim redoSuperTip As String

        ' FocusedPanel.b reads notesHelper (False when it is Nothing), FocusedPanel.f reads the
        ' spreadsheet commands, and every other value uses ModelManager, whose UndoName and
        ' RedoName become the names.
        Select Case Me.LastFocused
            Case FocusedPanel.b
                undoEnabled = (Me.notesHelper IsNot Nothing) AndAlso (Me.notesHelper.ez())
                redoEnabled = (Me.notesHelper IsNot Nothing) AndAlso (Me.notesHelper.fa())

                undoName = StringTable.a(166083)
                redoName = StringTable.a(45907)
            Case FocusedPanel.f
                undoEnabled = Me.uiSpreadsheet.Commands.Undo.CanExecute()
                redoEnabled = Me.uiSpreadsheet.Commands.Redo.CanExecute()

                undoName = StringTable.a(166129)
                redoName = StringTable.a(47365)
            Case Else
                undoEnabled = DataModels.ModelManager.CanUndo
                redoEnabled = DataModels.ModelManager.CanRedo

                undoName = DataModels.ModelManager.UndoName
                redoName = DataModels.ModelManager.RedoName
        End Select

        ' These defaults remain when an action is disabled. When it is enabled they are replaced
        ' by a table prefix plus HtmlUtil.n of the name, for example prefix &
        ' HtmlUtil.n(ModelManager.UndoName).
        undoCaption = StringTable.a(166681)
        undoSuperTip = StringTable.a(160707)
        redoCaption = StringTable.a(166675)
        redoSuperTip = StringTable.a(160273)

        If (undoEnabled) Then
            undoCaption = StringTable.a(166677) & HtmlUtil.n(undoName)
            undoSuperTip = StringTable.a(166669) & HtmlUtil.n(undoName)
        End If
        If (redoEnabled) Then
            redoCaption = StringTable.a(166719) & HtmlUtil.n(redoName)
            redoSuperTip = StringTable.a(166711) & HtmlUtil.n(redoName)
        End If

        ActionsEditMenu(eEditMenuAction.Undo).Enabled = undoEnabled
        btnUndo.Caption = undoCaption
        ' The SuperTip needs at least two items, the second being a ToolTipItem, for this cast to
        ' succeed.
        DirectCast(btnUndo.SuperTip.Items(1), ToolTipItem).Text = undoSuperTip

        ActionsEditMenu(eEditMenuAction.Redo).Enabled = redoEnabled
        btnRedo.Caption = redoCaption
        DirectCast(btnRedo.SuperTip.Items(1), ToolTipItem).Text = redoSuperTip

        ' With FocusedPanel.b focused, both buttons lose their shortcuts, so Ctrl+Z and Ctrl+Y are
        ' not bound to them. Otherwise the shortcuts are reassigned on every call.
        If (Me.LastFocused = FocusedPanel.b) Then
            DirectCast(Me.btnRedo, BarItem).ItemShortcut = Nothing
            DirectCast(Me.btnUndo, BarItem).ItemShortcut = Nothing
        Else
            DirectCast(Me.btnRedo, BarItem).ItemShortcut = New BarShortcut(Keys.Y Or Keys.Control)
            DirectCast(Me.btnUndo, BarItem).ItemShortcut = New BarShortcut(Keys.Z Or Keys.Control)
        End If
    End Sub

    ''' <summary>
    ''' Reruns the undo/redo refresh. It has no Handles clause, so it only runs when attached to an
    ''' event with AddHandler.
    ''' </summary>
    Private Sub HandleModelChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.UpdateUndoRedoMenu()
    End Sub

    ''' <summary>
    ''' Reruns the undo/redo refresh whenever uiSpreadsheet raises b.
    ''' </summary>
    Private Sub HandleCommandStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiSpreadsheet.b
        Me.UpdateUndoRedoMenu()
    End Sub
#End Region

#Region " --- Methods: Main menu --- "
    Friend Sub UpdateViewModeMenu()

        ' These defaults apply when no database is open, no tree item is selected, IsMemoSelected() or IsSpreadsheetSelected()
        ' returns True, or ViewMode matches none of the cases below.
        Dim checkedViewMode As eViewMenuAction = eViewMenuAction.ViewSelectedToDoList
        ' The default key is the same table entry as the SelectedLog case, so SelectedLog and the
        ' fallback show the same image.
        Dim defaultImageKey As String = StringTable.a(166689)
        Dim actionImageKey As String = defaultImageKey
        Dim isDatabaseOpen As Boolean = DataAccess.DbManager.IsRepositoryOpen

        ' Only with an open database and a selected log
        If isDatabaseOpen AndAlso Me.SelectedTreeGuid.HasValue AndAlso Not Me.IsMemoSelected() AndAlso Not Me.IsSpreadsheetSelected() Then
            ' A ViewMode value outside these three cases keeps the defaults.
            Select Case Me.ViewMode
                Case Tellenia.eMain_ViewMode.SelectedLog
                    checkedViewMode = eViewMenuAction.ViewSelectedToDoList
                    actionImageKey = StringTable.a(166689)
                Case Tellenia.eMain_ViewMode.SelectedLogAndSubLogs
                    checkedViewMode = eViewMenuAction.ViewSelectedToDoListAndSubLists
                    actionImageKey = StringTable.a(166750)
                Case Tellenia.eMain_ViewMode.AllLogs
                    checkedViewMode = eViewMenuAction.ViewAllToDoLists
                    actionImageKey = StringTable.a(166738)
            End Select
        End If

        ' Only the chosen action is set Checked here, and no other view action is changed by this
        ' method.
        ActionsViewMenu(checkedViewMode).Checked = True

        ActionsViewMenu(eViewMenuAction.View).ImageKey = actionImageKey
    End Sub

    ''' <summary>
    ''' Repopulates PopupMenuFilter through ib when a repository is open and through ic when none
    ''' is. It then refreshes the filter state, then the content header, in that order.
    ''' </summary>
    Friend Sub RebuildFilterMenu()

        Dim isDatabaseOpen As Boolean = DataAccess.DbManager.IsRepositoryOpen

        If isDatabaseOpen Then
            DataModels.ModelFilters.gi().ib(Me.PopupMenuFilter, ActionsViewMenu(eViewMenuAction.FilterItem), ActionsViewMenu(eViewMenuAction.NoFilter), 16)
        Else
            DataModels.ModelFilters.gi().ic(Me.PopupMenuFilter, ActionsViewMenu(eViewMenuAction.FilterItem), ActionsViewMenu(eViewMenuAction.NoFilter))
        End If

        Me.UpdateFilterMenu()

        Me.UpdateContentHeader()
    End Sub

    ''' <summary>
    ''' Shows the active filter only when every condition holds. Otherwise the menu shows "no
    ''' filter", while ActiveFilterId itself is left unchanged.
    ''' </summary>
    Friend Sub UpdateFilterMenu()

        Dim noFilterId As Guid? = Nothing

        ' The filter display needs an active filter id, an open database, a selected tree item,
        ' and IsMemoSelected() and IsSpreadsheetSelected() both False. Otherwise the menu shows "no filter" even if an id is
        ' still stored.
        If Me.ActiveFilterId.HasValue AndAlso DataAccess.DbManager.IsRepositoryOpen AndAlso Me.SelectedTreeGuid.HasValue AndAlso Not Me.IsMemoSelected() AndAlso Not Me.IsSpreadsheetSelected() Then
            ActionsViewMenu(eViewMenuAction.FilterMenu).ImageKey = StringTable.a(37083)

            ' Strings.Left keeps at most 40 characters of HtmlUtil.n's result, so a 55-character
            ' result shows its first 40 and a shorter one is kept whole.
            Me.btnFilter.Caption = Strings.Left(HtmlUtil.n(DataModels.ModelFilters.GetById(Me.ActiveFilterId.Value).Name), 40)

            ActionsViewMenu(eViewMenuAction.NoFilter).Checked = False

            ' The FilterItem action receives the active id here and an empty Guid? in the other
            ' branch.
            Me.ActionsViewMenu(eViewMenuAction.FilterItem).u(ActiveFilterId)
        Else
            ' No active filter, no database open or no selected log
            ActionsViewMenu(eViewMenuAction.FilterMenu).ImageKey = StringTable.a(166742)

            btnFilter.Caption = DataModels.ModelFilters.EmptyName
            Me.ActionsViewMenu(eViewMenuAction.NoFilter).Checked = True

            Me.ActionsViewMenu(eViewMenuAction.FilterItem).u(noFilterId)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the active filter and refreshes content when ModelFilters.HasTask is True for it, and
    ''' clears ActiveFilterId otherwise. The menu rebuild runs in every case, so it reflects a
    ''' cleared id.
    ''' </summary>
    Private Sub HandleFilterSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim noFilterId As Guid? = Nothing

        If Me.ActiveFilterId.HasValue Then
            If DataModels.ModelFilters.HasTask(Me.ActiveFilterId) Then
                Me.RefreshContent()
            Else
                Me.ActiveFilterId = noFilterId
            End If
        End If

        Me.RebuildFilterMenu()
    End Sub
#End Region

End Class
