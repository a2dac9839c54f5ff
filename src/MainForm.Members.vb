Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports Tellenia.Stdlw

''' <summary>
''' The main window's own members the other parts call: the part in focus, the kind of the
''' selected tree item, what the work area shows and when it is rebuilt, the tool tips built on
''' demand; and the wiring of what the window starts: the notes, the attachments once a database is
''' open, the Manage and Sync actions, the data models' events, the timers and the View toggles.
''' </summary>
Partial Friend Class MainForm
	Inherits FormBase

	''' <summary>
	''' The language of the dictionary that is always there (built into the program), which
	''' ApplySpellCheckLanguage accepts without looking for dictionary files; the setting falls back
	''' to it when its language has no dictionary.
	''' </summary>
	Private Const Const_WordsIgnoreAll As String = SpellCheckService.BuiltInLanguage

	''' <summary>How many SuspendRefresh calls wait for their ResumeRefresh.</summary>
	Private _refreshSuspendCount As Integer
	''' <summary>For each suspension still open, whether it suspended the window's layout too.</summary>
	Private ReadOnly _refreshSuspendsLayout As New Stack(Of Boolean)()
	''' <summary>True when the content was asked to be rebuilt while refresh was suspended.</summary>
	Private _isRefreshPending As Boolean

#Region " Start "

	''' <summary>
	''' Starts what the window's parts need beyond their menus, once, as the window is made: the
	''' notes, the focus of the notes, the spreadsheet and the tree, the data models' and databases'
	''' events, the timers, the stored layout and View toggles, and the ribbon as the edition allows.
	''' The attachments wait for a database (OnDatabaseOpened).
	''' </summary>
	Private Sub InitializeMainWindowParts()
		Me.notesHelper = New NotesHelper(Me.rtbNotes)
		Me.components.Add(Me.notesHelper)
		AddHandler Me.rtbNotes.Enter, AddressOf Me.OnNotesEnter
		AddHandler Me.uiSpreadsheet.Enter, AddressOf Me.OnSpreadsheetEnter
		AddHandler Me.uxTreeView.Enter, AddressOf Me.OnTreeEnter

		Me.WireModelEvents(True)
		AddHandler Me.Disposed, AddressOf Me.OnMainWindowDisposed
		AddHandler Me.Load, AddressOf Me.OnLoadedRefresh
		AddHandler Me.Load, AddressOf Me.OnLoadOpenDefaultDatabase
		AddHandler Me.ViewChanged, AddressOf Me.OnVisibleRefreshed
		AddHandler Me.tmrSaveWindowLocAndPos.Tick, AddressOf Me.OnSaveWindowLocAndPosTick
		AddHandler Me.tmrShowFrmTrial.Tick, AddressOf Me.OnShowFrmTrialTick
		AddHandler Me.tmrOpenDatabase.Tick, AddressOf Me.OnOpenDatabaseTick

		Me.ApplyStoredLayout()
		Me.ApplyFeatureRestrictions()
		Me.UpdateViewModeMenu()
		Me.RebuildFilterMenu()
		Me.UpdateUndoRedoMenu()
		If DataAccess.DbManager.IsRepositoryOpen Then Me.OnDatabaseOpened(DataAccess.DbManager, EventArgs.Empty)
	End Sub

	''' <summary>
	''' The window's place and size, its panes' sizes, the attachments panel's mode and
	''' always-on-top as they were kept, the view last shown, and the View toggles checked as the
	''' panels show.
	''' </summary>
	Private Sub ApplyStoredLayout()
		AppContext.Settings.g.RestoreFormState(AppContext.Settings.aa.frmMain, Me, True, True, True, False)
		Dim layout As PaneLayout = AppContext.Settings.q
		If layout.ar.Width > 0 Then Me.pnlLeftPanel.Width = layout.ar.Width
		If layout.av.Height > 0 Then Me.pnlNotesContainer.Height = layout.av.Height
		If layout.ax.Width > 0 Then Me.pnlAttachments.Width = layout.ax.Width
		If layout.au.Height > 0 Then Me.uiCalendarNavigator.Height = layout.au.Height

		' The panels kept nowhere start as the window is laid out: the tree, the calendar and the
		' notes show, the view header and the information panel do not.
		Me.ActionsViewMenu(eViewMenuAction.ToggleTaskViewHeader).Checked = False
		Me.ActionsViewMenu(eViewMenuAction.ToggleTree).Checked = True
		Me.ActionsViewMenu(eViewMenuAction.ToggleInfoPanel).Checked = False
		Me.ActionsViewMenu(eViewMenuAction.ToggleNotesPanel).Checked = True
		Me.ActionsViewMenu(eViewMenuAction.ToggleCalendarPanel).Checked = True
		Me.TopMost = New AppearanceOptions().AlwaysOnTop
		Me.ActionsViewMenu(eViewMenuAction.ToggleAlwaysOnTop).Checked = Me.TopMost
		' The view last shown, the list or a calendar view, as the edition allows.
		Me.SetActiveViewType(AppContext.Settings.View.Scheduler.LastViewType)
		Select Case AppContext.Settings.q.ax.Visible
			Case Tellenia.eMain_AttachmentsPanel_Visible.Hide
				Me.ActionsViewMenu(eViewMenuAction.AttachmentsPanelAlwaysHide).Checked = True
			Case Tellenia.eMain_AttachmentsPanel_Visible.HideIfNoAttachment
				Me.ActionsViewMenu(eViewMenuAction.AttachmentsPanelHideIfEmpty).Checked = True
			Case Else
				Me.ActionsViewMenu(eViewMenuAction.AttachmentsPanelAlwaysShow).Checked = True
		End Select
	End Sub

	''' <summary>At the start the default database (the options') opens, once the window shows.</summary>
	Private Sub OnLoadOpenDefaultDatabase(ByVal sender As Object, ByVal e As EventArgs)
		If DataAccess.DbManager.IsRepositoryOpen OrElse String.IsNullOrEmpty(Me.DefaultDatabase) OrElse Not System.IO.File.Exists(Me.DefaultDatabase) Then Return
		Me.tmrOpenDatabase.Start()
	End Sub

	Private Sub OnOpenDatabaseTick(ByVal sender As Object, ByVal e As EventArgs)
		Me.tmrOpenDatabase.Stop()
		If DataAccess.DbManager.IsRepositoryOpen OrElse String.IsNullOrEmpty(Me.DefaultDatabase) OrElse Not System.IO.File.Exists(Me.DefaultDatabase) Then Return
		' The start's own open of the default database leaves the database opened last (Open Recent) as it was.
		Dim last As String = AppContext.Settings.General.LastDatabase
		Me.OpenDatabaseFile(Me.DefaultDatabase)
		If Not String.IsNullOrEmpty(last) Then AppContext.Settings.General.LastDatabase = last
	End Sub

	''' <summary>The window's place and size are kept once the burst of moves and resizes is over.</summary>
	Private Sub OnSaveWindowLocAndPosTick(ByVal sender As Object, ByVal e As EventArgs)
		Me.tmrSaveWindowLocAndPos.Stop()
		If Me.IsClosing OrElse Me.WindowState = FormWindowState.Minimized Then Return
		AppContext.Settings.g.a(AppContext.Settings.aa.frmMain, Me)
	End Sub

	''' <summary>The trial is running out: the licence window offers to buy or enter a code.</summary>
	Private Sub OnShowFrmTrialTick(ByVal sender As Object, ByVal e As EventArgs)
		Me.tmrShowFrmTrial.Stop()
		Me.EnterLicenseCode()
	End Sub

	Private Sub OnMainWindowDisposed(ByVal sender As Object, ByVal e As EventArgs)
		Me.WireModelEvents(False)
	End Sub

#End Region

#Region " The part in focus "

	''' <summary>The part of the window that last had the focus; undo and redo act on it.</summary>
	Friend ReadOnly Property LastFocused As FocusedPanel
		Get
			Return Me._preferences
		End Get
	End Property

	''' <summary>Takes the part as the one in focus; undo and redo follow it.</summary>
	Friend Sub SetFocusedPanel(ByVal panel As FocusedPanel)
		Me._preferences = panel
		Me.UpdateUndoRedoMenu()
	End Sub

	Private Sub OnNotesEnter(ByVal sender As Object, ByVal e As EventArgs)
		Me.SetFocusedPanel(FocusedPanel.b)
	End Sub

	Private Sub OnSpreadsheetEnter(ByVal sender As Object, ByVal e As EventArgs)
		Me.SetFocusedPanel(FocusedPanel.f)
	End Sub

	Private Sub OnTreeEnter(ByVal sender As Object, ByVal e As EventArgs)
		Me.SetFocusedPanel(FocusedPanel.TaskPane)
	End Sub

#End Region

#Region " The selected tree item "

	''' <summary>True when the selected tree item is a memo (the notes fill the work area).</summary>
	Friend Function IsMemoSelected() As Boolean
		Return Nullable.Equals(Me.SelectedTreeItemType(), TreeItem.eType.Memo)
	End Function

	''' <summary>True when the selected tree item is a spreadsheet (the spreadsheet fills the work area).</summary>
	Friend Function IsSpreadsheetSelected() As Boolean
		Return Nullable.Equals(Me.SelectedTreeItemType(), TreeItem.eType.Spreadsheet)
	End Function

	''' <summary>The kind of the selected tree item; Nothing when none is selected or no database is open.</summary>
	Private Function SelectedTreeItemType() As TreeItem.eType?
		If Me.TaskViewProperties Is Nothing OrElse Not DataAccess.DbManager.IsRepositoryOpen OrElse Not Me.SelectedTreeGuid.HasValue Then Return Nothing
		Dim item As TreeItem = DataModels.ModelTree.FindById(Me.SelectedTreeGuid.Value)
		If item Is Nothing Then Return Nothing
		Return item.Type
	End Function

#End Region

#Region " What the work area shows "

	''' <summary>
	''' Lays the work area out for the selected tree item: a to-do list shows its tasks with the
	''' notes of the selected task below; a memo or a spreadsheet fills the area, without tasks.
	''' </summary>
	Private Sub LayOutWorkArea()
		Dim isMemo As Boolean = Me.IsMemoSelected()
		Dim isSpreadsheet As Boolean = Me.IsSpreadsheetSelected()
		Dim isItem As Boolean = isMemo OrElse isSpreadsheet
		Me.pnlTaskViewContainer.SuspendLayout()
		Try
			Me.uiTaskPane.Visible = Not isItem AndAlso Not Me._isNotesFullScreen
			Me.uxTaskInfoPanel.Visible = Not isItem AndAlso Not Me._isNotesFullScreen AndAlso Me.ActionsViewMenu(eViewMenuAction.ToggleInfoPanel).Checked
			Me.splitHorizontal.Visible = Not isItem AndAlso Not Me._isNotesFullScreen AndAlso Me.pnlNotesContainer.Visible
			If isItem Then
				Me.pnlNotesContainer.Visible = True
				Me.pnlNotesContainer.Dock = DockStyle.Fill
				Me.pnlNotesContainer.BringToFront()
			ElseIf Not Me._isNotesFullScreen Then
				Me.pnlNotesContainer.Dock = DockStyle.Bottom
				Me.pnlNotesContainer.Visible = Me.ActionsViewMenu(eViewMenuAction.ToggleNotesPanel).Checked OrElse Not Me.ActionsViewMenu(eViewMenuAction.ToggleNotesPanel).Visible
				Me.uiTaskPane.BringToFront()
			End If
			Me.rtbNotes.Visible = Not isSpreadsheet
			Me.uiSpreadsheet.Visible = isSpreadsheet
			Me.uiSpreadsheet.Enabled = isSpreadsheet
			Me.lblSelectedTaskNotes.Text = If(isMemo, "Memo", If(isSpreadsheet, "Spreadsheet", "Notes"))
		Finally
			Me.pnlTaskViewContainer.ResumeLayout()
		End Try
	End Sub

	''' <summary>Says over the notes whose notes they are: the selected task's, when one task is selected.</summary>
	Private Sub UpdateNotesLabel()
		Dim selected As List(Of TaskItem2) = Me.uiTaskPane.m()
		Me.lblSelectedTaskNotes.Text = If(selected.Count = 1, "Notes: " & selected(0).Name, "Notes")
	End Sub

	''' <summary>Shows no memo, spreadsheet or attachments (no tree item is selected).</summary>
	Private Sub ClearItemContent()
		If Me.notesHelper IsNot Nothing Then Me.notesHelper.i()
		If Me.attachmentsHelper IsNot Nothing Then Me.attachmentsHelper.ck()
		Me.uiSpreadsheet.CreateNewDocument()
	End Sub

	''' <summary>After the content was rebuilt: the header says what is shown and the menus follow the selection.</summary>
	Private Sub OnContentRebuilt(ByVal forceUpdate As Boolean, ByVal previousChanges As ChangeSet3, ByVal currentChanges As ChangeSet3)
		Me.UpdateContentHeader()
		Me.RefreshTaskView(forceUpdate, previousChanges, currentChanges)
	End Sub

	''' <summary>
	''' The header over the work area says what it shows: the selected list (with its sub-lists, or
	''' all lists, as the view mode says) and the saved filter applied, or the memo or spreadsheet.
	''' </summary>
	Private Sub UpdateContentHeader()
		Dim text As String = String.Empty
		If DataAccess.DbManager.IsRepositoryOpen AndAlso Me.SelectedTreeGuid.HasValue Then
			Dim item As TreeItem = DataModels.ModelTree.FindById(Me.SelectedTreeGuid.Value)
			If item IsNot Nothing Then
				text = item.DisplayName
				If Not Me.IsMemoSelected() AndAlso Not Me.IsSpreadsheetSelected() Then
					Select Case Me.ViewMode
						Case Tellenia.eMain_ViewMode.SelectedLogAndSubLogs : text &= " and its sub-lists"
						Case Tellenia.eMain_ViewMode.AllLogs : text = "All lists"
					End Select
					If Me.ActiveFilterId.HasValue Then text &= " (" & Me.btnFilter.Caption & ")"
				End If
			End If
		End If
		Me.lblContentViewHeader.Text = text
	End Sub

	''' <summary>
	''' Brings the menus and the panels in line with what is selected: the tasks of a to-do list
	''' (UpdateTaskMenuState), or a memo or a spreadsheet, whose notes or sheet can be edited while
	''' the task actions are off.
	''' </summary>
	Friend Sub RefreshTaskView(ByVal forceUpdate As Boolean, ByVal previousChanges As ChangeSet3, ByVal currentChanges As ChangeSet3)
		If Not (Me.IsMemoSelected() OrElse Me.IsSpreadsheetSelected()) Then
			Me.UpdateTaskMenuState(forceUpdate, previousChanges, currentChanges)
			Return
		End If
		Dim isMemo As Boolean = Me.IsMemoSelected()
		Me._editTaskEnableToggle.b(False)
		Me._menuItemHandleView.b(False)
		Me.uiTaskPane.Enabled = False
		Me.pnlNotesContainer.Enabled = True
		Me.RibbonPageNotes.Visible = isMemo AndAlso AppServices.FeatureManager.av(eFeature.NotesAdvanced)
		Me.RibbonPageAttachments.Visible = AppServices.FeatureManager.av(eFeature.Attachments)
		Me.RibbonPageSpreadSheet.Visible = Not isMemo
		Me.RibbonPageSpreadsheetSortAndView.Visible = Not isMemo
	End Sub

	''' <summary>The task selected in the task pane changed: its notes and attachments are shown anew.</summary>
	Friend Sub RefreshSelectedTask()
		Me._isNotesLoaded = False
	End Sub

	''' <summary>Shows the tasks of the active view (the list or a calendar view) again.</summary>
	Friend Sub RefreshActiveView()
		Me.RefreshContent()
	End Sub

	''' <summary>The Notes tab of the ribbon is the one shown.</summary>
	Private Function IsNotesTabSelected() As Boolean
		Return Me.RibbonControl.SelectedPage Is Me.RibbonPageNotes
	End Function

	''' <summary>Widens the task list's name column to the room the window's new size leaves.</summary>
	Private Sub FitNameColumn()
		Me.uiTaskPane.Grid.AdjustTaskPaneLayout()
	End Sub

#End Region

#Region " Suspending the refresh "

	''' <summary>
	''' Holds back the rebuilding of the content until the matching ResumeRefresh (calls nest);
	''' with suspendAll the window's layout is held back too. A rebuild asked for meanwhile runs
	''' once at the last resume.
	''' </summary>
	Friend Sub SuspendRefresh(ByVal suspendAll As Boolean)
		If Me._refreshSuspendCount = 0 Then
			RemoveHandler Me.suspendRefreshContentViewHelper.RefreshRequested, AddressOf Me.RebuildContent
			AddHandler Me.suspendRefreshContentViewHelper.RefreshRequested, AddressOf Me.OnRefreshWhileSuspended
		End If
		Me._refreshSuspendCount += 1
		Me._refreshSuspendsLayout.Push(suspendAll)
		If suspendAll Then Me.SuspendLayout()
	End Sub

	''' <summary>Ends a SuspendRefresh; the last one rebuilds the content if that was asked for meanwhile.</summary>
	Friend Sub ResumeRefresh()
		If Me._refreshSuspendCount = 0 Then Return
		Me._refreshSuspendCount -= 1
		If Me._refreshSuspendsLayout.Pop() Then Me.ResumeLayout()
		If Me._refreshSuspendCount > 0 Then Return
		RemoveHandler Me.suspendRefreshContentViewHelper.RefreshRequested, AddressOf Me.OnRefreshWhileSuspended
		AddHandler Me.suspendRefreshContentViewHelper.RefreshRequested, AddressOf Me.RebuildContent
		If Me._isRefreshPending Then
			Me._isRefreshPending = False
			Me.RefreshContent()
		End If
	End Sub

	Private Sub OnRefreshWhileSuspended(ByVal resetTabbedNotesGroup As Boolean, ByVal loadOnlyIfContextBarIsEmpty As Boolean, ByVal reloadTrackingToolTips As Boolean,
										ByVal changes1 As ChangeSet3, ByVal changes2 As ChangeSet3, ByVal changes3 As ChangeSet3)
		Me._isRefreshPending = True
	End Sub

#End Region

#Region " Tool tips "

	''' <summary>The paste button's tool tip says what Paste would paste now.</summary>
	Private Sub UpdatePasteSuperTip()
		Dim text As String
		If Me._clipboardTaskIds.Count > 0 Then
			text = String.Format(Globalization.CultureInfo.CurrentCulture, "Pastes the {0} {1} task(s).", Me._clipboardTaskIds.Count, If(Me._clipboardIsCut, "cut", "copied"))
		ElseIf Me._clipboardTreeId.HasValue Then
			text = "Pastes the " & If(Me._clipboardIsCut, "cut", "copied") & " list in the tree."
		Else
			text = "Nothing has been cut or copied to paste."
		End If
		If Me.btnPaste.SuperTip Is Nothing Then Me.btnPaste.SuperTip = New SuperToolTip()
		If Me.btnPaste.SuperTip.Items.Count < 2 Then
			Me.btnPaste.SuperTip.Items.Clear()
			Me.btnPaste.SuperTip.Items.AddTitle(Me.btnPaste.Caption)
			Me.btnPaste.SuperTip.Items.Add(text)
		Else
			DirectCast(Me.btnPaste.SuperTip.Items(1), ToolTipItem).Text = text
		End If
	End Sub

	''' <summary>The line of the sync state's tool tip that says what the state means.</summary>
	Private Function getToolTipContent(ByVal state As TaskItemState) As ToolTipItem
		Dim item As New ToolTipItem()
		Select Case state
			Case TaskItemState.Synchronizing : item.Text = "The database is being synchronized."
			Case TaskItemState.Synced : item.Text = "The database is synchronized."
			Case TaskItemState.Failed : item.Text = "The last synchronization failed."
			Case Else : item.Text = "The database is not synchronized."
		End Select
		Return item
	End Function

#End Region

#Region " Data model events "

	''' <summary>
	''' True when a change of a value list (priorities, statuses, types, contexts, contacts) can
	''' change the tasks shown: a value that existed before was changed or removed. A value just
	''' added is used by no task yet.
	''' </summary>
	Private Function ContainsMaxValueItem(ByVal change As ChangeItem) As Boolean
		Return Not change.NewItem
	End Function

	''' <summary>Checks the spelling of the note shown (the Notes tab's Spellcheck button).</summary>
	Private Sub OnNotesSpellCheckClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles btnNotesSpellcheck.ItemClick
		Me.notesHelper.SpellChecker.Check()
	End Sub

	''' <summary>
	''' Set Proofing Language: the notes' spell-check popup opens at the pointer with its Language
	''' menu (the built-in English and each dictionary at hand) filled; the language clicked there
	''' becomes the notes' spelling language.
	''' </summary>
	Private Sub OnSetProofingLanguageClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles notesBarSpellCheck.ItemClick
		Me.notesHelper.SpellChecker.f(Me.notesBarLanguageMenu, Me.notesBarLanguageEnglish)
		Me.popupNotesBarSpellCheck.ShowPopup(Control.MousePosition)
	End Sub

	''' <summary>Auto Spell Check: checked, the notes are checked as the user types; unchecked, on demand only.</summary>
	Private Sub OnAutoSpellCheckClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles notesBarAutoSpellCheck.ItemClick, _notesAutoSpellCheckCheck.ItemClick
		Me.SpellChecker.SpellCheckMode = If(DirectCast(e.Item, BarCheckItem).Checked, DevExpress.XtraSpellChecker.SpellCheckMode.AsYouType, DevExpress.XtraSpellChecker.SpellCheckMode.OnDemand)
	End Sub

	''' <summary>Keeps the note shown (of the selected task, or the memo) in the database as the user writes it.</summary>
	Private Sub OnNoteChanged(ByVal sender As Object, ByVal e As EventArgs) Handles notesHelper.NoteChanged
		If Not DataAccess.DbManager.IsRepositoryOpen OrElse Not Me.notesHelper.OwnerGuid.HasValue Then Return
		Dim owner As Guid = Me.notesHelper.OwnerGuid.Value
		' The note stays as it is in the editor while the stored change refreshes the window.
		Me._isNotesLoaded = True
		Try
			Dim memo As TreeItem = DataModels.ModelTree.FindById(owner)
			If memo IsNot Nothing Then
				memo.Memo.SetData(Me.notesHelper.Data, Me.notesHelper.Text)
				DataModels.ModelTree.ApplyToItem(memo, TaskStateFlags.None)
			Else
				Dim task As TaskItem2 = DataModels.ModelTasks.FindById(owner)
				If task Is Nothing Then Return
				task.Note.SetData(Me.notesHelper.Data, Me.notesHelper.Text)
				DataModels.ModelTasks.ApplyToItem(task, TaskStateFlags.None)
			End If
		Finally
			Me._isNotesLoaded = False
		End Try
	End Sub

	''' <summary>A database was opened: the attachments of its tasks can be shown, it is kept as the database opened last, and the window shows it.</summary>
	Private Sub OnDatabaseOpened(ByVal sender As Object, ByVal e As EventArgs)
		If Me.IsDisposingOrDisposed Then Return
		If Me.attachmentsHelper IsNot Nothing Then Me.attachmentsHelper.Dispose()
		Me.InitializeAttachments()
		AddHandler Me.attachmentsHelper.ListChanged, AddressOf Me.OnAttachmentListChanged
		AddHandler Me.attachmentsHelper.ListChanged, AddressOf Me.OnAttachmentsShown
		If String.IsNullOrEmpty(Me.DefaultDatabase) Then Me.DefaultDatabase = DataAccess.DbManager.Handle.ConnectionInfo.DatabasePath
		AppContext.Settings.General.LastDatabase = DataAccess.DbManager.Handle.ConnectionInfo.DatabasePath
		Me.ShowOpenedDatabase()
		Me.SyncOpenedDatabase()
	End Sub

	''' <summary>The open database is about to close: nothing of it is shown any more, and the no-database panel comes back.</summary>
	Private Sub OnDatabaseClosing(ByVal sender As Object, ByVal e As EventArgs)
		If Me.IsDisposingOrDisposed Then Return
		Me.ShowNoDatabase(Nothing)
		Me.uiTaskPane.DataSource = Nothing
		If Me.notesHelper IsNot Nothing Then Me.notesHelper.i()
		If Me.attachmentsHelper IsNot Nothing Then
			Me.attachmentsHelper.Dispose()
			Me.attachmentsHelper = Nothing
		End If
	End Sub

	''' <summary>In the mode that hides an empty attachments panel, the panel follows the attachments shown.</summary>
	Private Sub OnAttachmentsShown(ByVal sender As Object, ByVal e As AttachmentEventArgs)
		Me.UpdateAttachmentsVisibility()
	End Sub

	''' <summary>A change of the tasks or the lists is a step of the undo list: undo and redo follow.</summary>
	Private Sub OnModelStepped(ByVal sender As Object, ByVal e As ChangeSet3)
		Me.HandleModelChanged(sender, e)
	End Sub

	''' <summary>
	''' Lets the window follow the data models (the tasks shown, the undo list, the value lists)
	''' and the databases opened and closed; undone when the window is disposed.
	''' </summary>
	Private Sub WireModelEvents(ByVal attach As Boolean)
		If attach Then
			AddHandler DbManager.UiEvents.b, AddressOf Me.OnDatabaseOpened
			AddHandler DbManager.UiEvents.e, AddressOf Me.OnDatabaseClosing
			AddHandler DataModels.ModelTasks.ItemsChanged, AddressOf Me.OnRefreshRequested
			AddHandler DataModels.ModelTasks.ItemsChanged, AddressOf Me.OnModelStepped
			AddHandler DataModels.ModelTree.ItemsChanged, AddressOf Me.OnModelStepped
			AddHandler DataModels.ModelPriorities.ItemsChanged, AddressOf Me.OnItemsFiltered
			AddHandler DataModels.ModelStatuses.ItemsChanged, AddressOf Me.OnItemsFiltered
			AddHandler DataModels.ModelTypes.ItemsChanged, AddressOf Me.OnItemsFiltered
			AddHandler DataModels.ModelContexts.ItemsChanged, AddressOf Me.OnItemsFiltered
			AddHandler DataModels.ModelContacts.ItemsChanged, AddressOf Me.OnItemsFiltered
		Else
			RemoveHandler DbManager.UiEvents.b, AddressOf Me.OnDatabaseOpened
			RemoveHandler DbManager.UiEvents.e, AddressOf Me.OnDatabaseClosing
			RemoveHandler DataModels.ModelTasks.ItemsChanged, AddressOf Me.OnRefreshRequested
			RemoveHandler DataModels.ModelTasks.ItemsChanged, AddressOf Me.OnModelStepped
			RemoveHandler DataModels.ModelTree.ItemsChanged, AddressOf Me.OnModelStepped
			RemoveHandler DataModels.ModelPriorities.ItemsChanged, AddressOf Me.OnItemsFiltered
			RemoveHandler DataModels.ModelStatuses.ItemsChanged, AddressOf Me.OnItemsFiltered
			RemoveHandler DataModels.ModelTypes.ItemsChanged, AddressOf Me.OnItemsFiltered
			RemoveHandler DataModels.ModelContexts.ItemsChanged, AddressOf Me.OnItemsFiltered
			RemoveHandler DataModels.ModelContacts.ItemsChanged, AddressOf Me.OnItemsFiltered
		End If
	End Sub

#End Region

End Class
