Imports DevExpress.XtraBars

''' <summary>
''' The handlers of the View menu (InitializeViewMenu): which lists' tasks show (view mode), the
''' saved filter, hidden tasks and subtasks, the skin, the panels of the window, the attachments
''' panel's mode, the full-screen notes and the window always on top.
''' </summary>
Partial Friend Class MainForm
	Inherits FormBase

	''' <summary>True while the notes fill the task area (the full-screen notes editor).</summary>
	Private _isNotesFullScreen As Boolean

#Region " View mode "

	''' <summary>Shows the tasks of the selected to-do list only.</summary>
	Private Sub viewMenuViewSelectedToDoListClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SetViewMode(Tellenia.eMain_ViewMode.SelectedLog)
	End Sub

	''' <summary>Shows the tasks of the selected to-do list and of the lists under it.</summary>
	Private Sub viewMenuViewSelectedToDoListAndSubListsClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SetViewMode(Tellenia.eMain_ViewMode.SelectedLogAndSubLogs)
	End Sub

	''' <summary>Shows the tasks of every to-do list.</summary>
	Private Sub viewMenuViewAllToDoListsClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SetViewMode(Tellenia.eMain_ViewMode.AllLogs)
	End Sub

	''' <summary>Sets the view mode (the content follows it) and checks its menu entry.</summary>
	Private Sub SetViewMode(ByVal mode As Tellenia.eMain_ViewMode)
		Me.ViewMode = mode
		Me.UpdateViewModeMenu()
	End Sub

#End Region

#Region " Filters "

	''' <summary>Shows the tasks without a saved filter.</summary>
	Private Sub viewMenuNoFilterClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ActiveFilterId = Nothing
		Me.HandleFilterSelected(sender, e)
	End Sub

	''' <summary>
	''' Applies the saved filter of the clicked item of the filter menu (RebuildFilterMenu gives
	''' each item its filter's id as tag); the tasks and the menu follow (HandleFilterSelected).
	''' </summary>
	Private Sub viewMenuFilterItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim item As BarItem = TryCast(sender, BarItem)
		If item Is Nothing OrElse Not TypeOf item.Tag Is BarItemTag Then Return
		Me.ActiveFilterId = DirectCast(item.Tag, BarItemTag).Id
		Me.HandleFilterSelected(sender, e)
	End Sub

	''' <summary>
	''' Lets a change of the saved filters (one added, renamed or deleted) rebuild the filter menu
	''' and drop an active filter that is gone (HandleFilterSelected). Runs whenever a database is
	''' shown; the handler is attached once.
	''' </summary>
	Private Sub WireFilterMenu()
		RemoveHandler DataModels.ModelFilters.ItemsChanged, AddressOf Me.OnSavedFiltersChanged
		AddHandler DataModels.ModelFilters.ItemsChanged, AddressOf Me.OnSavedFiltersChanged
	End Sub

	Private Sub OnSavedFiltersChanged(ByVal sender As Object, ByVal e As ChangeSet3)
		If Me.IsDisposingOrDisposed OrElse Not DataAccess.DbManager.IsRepositoryOpen Then Return
		Me.HandleFilterSelected(sender, e)
	End Sub

	''' <summary>Shows or hides the tasks hidden until a later date; the tasks shown follow.</summary>
	Private Sub viewMenuToggleViewHiddenTasksClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.RefreshContent()
	End Sub

	''' <summary>Lets the filter apply to subtasks too, or shows subtasks with their parents; the tasks shown follow.</summary>
	Private Sub viewMenuToggleFilterSubtasksClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.RefreshContent()
	End Sub

	''' <summary>True when the tasks hidden until a later date show too (the View menu's toggle).</summary>
	Friend ReadOnly Property IsShowingHiddenTasks As Boolean
		Get
			Return Me.ActionsViewMenu IsNot Nothing AndAlso Me.ActionsViewMenu(eViewMenuAction.ToggleViewHiddenTasks).Checked
		End Get
	End Property

	''' <summary>True when the saved filter applies to subtasks as well (the View menu's toggle).</summary>
	Friend ReadOnly Property IsFilteringSubtasks As Boolean
		Get
			Return Me.ActionsViewMenu IsNot Nothing AndAlso Me.ActionsViewMenu(eViewMenuAction.ToggleFilterSubtasks).Checked
		End Get
	End Property

#End Region

#Region " Skins "

	Private Sub viewMenuSkinBlueClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ApplySkin("Blue")
	End Sub

	Private Sub viewMenuSkinBlackClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ApplySkin("Black")
	End Sub

	Private Sub viewMenuSkinSilverClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ApplySkin("Silver")
	End Sub

	Private Sub viewMenuSkinMetroWhiteClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ApplySkin("Office 2013")
	End Sub

	Private Sub viewMenuSkinMetroLightGrayClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ApplySkin("Office 2013 Light Gray")
	End Sub

	Private Sub viewMenuSkinMetroDarkGrayClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ApplySkin("Office 2013 Dark Gray")
	End Sub

	Private Sub viewMenuSkinWin7Click(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ApplySkin("Seven Classic")
	End Sub

	Private Sub viewMenuSkinLightClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ApplySkin("Office 2010 Blue")
	End Sub

	''' <summary>Goes back to the program's own look.</summary>
	Private Sub viewMenuSkinDefaultClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.ApplySkin(Nothing)
	End Sub

	''' <summary>Gives the window the named skin (Nothing: the default look) and repaints it.</summary>
	Private Sub ApplySkin(ByVal skinName As String)
		If String.IsNullOrEmpty(skinName) Then
			Me.LookAndFeel.SetSkinStyle(String.Empty)
			Me.LookAndFeel.UseDefaultLookAndFeel = True
		Else
			Me.LookAndFeel.SetSkinStyle(skinName)
		End If
		Me.Refresh()
	End Sub

#End Region

#Region " Panels "

	''' <summary>Shows or hides the header over the tasks that tells what they are.</summary>
	Private Sub viewMenuToggleTaskViewHeaderClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.lblContentViewHeader.Visible = Me.ActionsViewMenu(eViewMenuAction.ToggleTaskViewHeader).Checked
	End Sub

	''' <summary>Shows or hides the panel with the selected task's fields.</summary>
	Private Sub viewMenuToggleInfoPanelClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.uxTaskInfoPanel.Visible = Me.ActionsViewMenu(eViewMenuAction.ToggleInfoPanel).Checked AndAlso Not Me._isNotesFullScreen
	End Sub

	''' <summary>Shows or hides the small calendar under the tree.</summary>
	Private Sub viewMenuToggleCalendarPanelClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim visible As Boolean = Me.ActionsViewMenu(eViewMenuAction.ToggleCalendarPanel).Checked
		Me.uiCalendarNavigator.Visible = visible
		Me.uiSplitCalendarNavigator.Visible = visible
	End Sub

	''' <summary>Shows or hides the tree of lists (with the small calendar).</summary>
	Private Sub viewMenuToggleTreeClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim visible As Boolean = Me.ActionsViewMenu(eViewMenuAction.ToggleTree).Checked
		Me.pnlLeftPanel.Visible = visible
		Me.splitVertical.Visible = visible
	End Sub

	''' <summary>Shows or hides the notes (and attachments) under the tasks.</summary>
	Private Sub viewMenuToggleNotesPanelClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim visible As Boolean = Me.ActionsViewMenu(eViewMenuAction.ToggleNotesPanel).Checked
		If Not visible AndAlso Me._isNotesFullScreen Then Me.SetNotesFullScreen(False)
		Me.pnlNotesContainer.Visible = visible
		Me.splitHorizontal.Visible = visible
	End Sub

	''' <summary>
	''' Lets the notes fill the task area, or gives the tasks their place back. The entry checks
	''' itself, as it is not among the View menu's check-on-click toggles.
	''' </summary>
	Private Sub viewMenuToggleNotesFullScreenEditorClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SetNotesFullScreen(Not Me._isNotesFullScreen)
	End Sub

	Private Sub SetNotesFullScreen(ByVal fullScreen As Boolean)
		Me._isNotesFullScreen = fullScreen
		Me.ActionsViewMenu(eViewMenuAction.ToggleNotesFullScreenEditor).Checked = fullScreen
		Me.pnlTaskViewContainer.SuspendLayout()
		Try
			If fullScreen Then
				Me.pnlNotesContainer.Visible = True
				Me.pnlNotesContainer.Dock = DockStyle.Fill
				Me.pnlNotesContainer.BringToFront()
			Else
				Me.pnlNotesContainer.Dock = DockStyle.Bottom
				Me.pnlNotesContainer.Visible = Me.ActionsViewMenu(eViewMenuAction.ToggleNotesPanel).Checked OrElse Not Me.ActionsViewMenu(eViewMenuAction.ToggleNotesPanel).Visible
				Me.uiTaskPane.BringToFront()
			End If
			Me.uiTaskPane.Visible = Not fullScreen
			Me.splitHorizontal.Visible = Not fullScreen AndAlso Me.pnlNotesContainer.Visible
			Me.uxTaskInfoPanel.Visible = Not fullScreen AndAlso Me.ActionsViewMenu(eViewMenuAction.ToggleInfoPanel).Checked
		Finally
			Me.pnlTaskViewContainer.ResumeLayout()
		End Try
	End Sub

	''' <summary>The attachments panel always shows.</summary>
	Private Sub viewMenuAttachmentsPanelAlwaysShowClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		' The mode has no name of its own: any value but Hide and HideIfNoAttachment shows the panel.
		Me.SetAttachmentsPanelMode(CType(0, Tellenia.eMain_AttachmentsPanel_Visible))
	End Sub

	''' <summary>The attachments panel never shows.</summary>
	Private Sub viewMenuAttachmentsPanelAlwaysHideClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SetAttachmentsPanelMode(Tellenia.eMain_AttachmentsPanel_Visible.Hide)
	End Sub

	''' <summary>The attachments panel shows only when the task has attachments.</summary>
	Private Sub viewMenuAttachmentsPanelHideIfEmptyClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Me.SetAttachmentsPanelMode(Tellenia.eMain_AttachmentsPanel_Visible.HideIfNoAttachment)
	End Sub

	''' <summary>Keeps the attachments panel's mode in the settings, checks its entry and shows the panel as it says.</summary>
	Private Sub SetAttachmentsPanelMode(ByVal mode As Tellenia.eMain_AttachmentsPanel_Visible)
		AppContext.Settings.q.ax.Visible = mode
		Select Case mode
			Case Tellenia.eMain_AttachmentsPanel_Visible.Hide
				Me.ActionsViewMenu(eViewMenuAction.AttachmentsPanelAlwaysHide).Checked = True
			Case Tellenia.eMain_AttachmentsPanel_Visible.HideIfNoAttachment
				Me.ActionsViewMenu(eViewMenuAction.AttachmentsPanelHideIfEmpty).Checked = True
			Case Else
				Me.ActionsViewMenu(eViewMenuAction.AttachmentsPanelAlwaysShow).Checked = True
		End Select
		Me.UpdateAttachmentsVisibility()
	End Sub

	''' <summary>Keeps the window above the others, or not; the choice is kept in the options.</summary>
	Private Sub viewMenuToggleAlwaysOnTopClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Dim onTop As Boolean = Me.ActionsViewMenu(eViewMenuAction.ToggleAlwaysOnTop).Checked
		Me.TopMost = onTop
		Dim appearance As New AppearanceOptions()
		appearance.AlwaysOnTop = onTop
	End Sub

#End Region

End Class
