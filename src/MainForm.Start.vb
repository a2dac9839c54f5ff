Imports DevExpress.XtraBars
Imports Tellenia.Stdlw

''' <summary>
''' The main window's start: what its constructor calls after InitializeComponent (the theme, the
''' add-in hooks, the state on the first start) and the feature adjustments of the ribbon that
''' ApplyFeatureRestrictions calls.
''' </summary>
Partial Friend Class MainForm
	Inherits FormBase

#Region " Controls the code names that no designer file declares "
	' MainForm.Designer.vb declares these under their older names (_attachmentsRenameButton,
	' _optionsButton, _taskInfoPanel...); the code uses the names below.
	Friend WithEvents btnAttachmentsRename As BarButton
	Friend WithEvents btnAttachmentsSaveAs As BarButton
	Friend WithEvents btnAttachmentsOpenLocation As BarButton
	Friend WithEvents btnAttachmentsCut As BarButton
	Friend WithEvents btnAttachmentsCopy As BarButton
	Friend WithEvents btnAttachmentsDelete As BarButton
	Friend WithEvents btnAttachmentsViewIcons As BarButton
	Friend WithEvents btnAttachmentsViewDetails As BarButton
	Friend WithEvents btnAttachmentsMakeEmbedded As BarButton
	Friend WithEvents btnNotesSpellcheck As BarButton
	Friend WithEvents btnOptions As BarButton
	Friend WithEvents btnPrintOrExport As BarButton
	Friend WithEvents mnuPrintOrExportSelectedTasks As BarButton
	Friend WithEvents uxTaskInfoPanel As TaskInfoPanel
#End Region

#Region " Start "

	''' <summary>
	''' Applies the colour theme the user chose to the window: the system's theme, or the
	''' program's own look, which the other windows follow.
	''' </summary>
	Private Sub AppearanceTheme()
		Dim appearance As New AppearanceOptions()
		Me.LookAndFeel.UseWindowsXPTheme = appearance.UseSystemTheme
		Me.LookAndFeel.UseDefaultLookAndFeel = Not appearance.UseSystemTheme
	End Sub

	''' <summary>
	''' Adds what add-ins bring to the main window. The one add-in the editions know, the Outlook
	''' add-in (eFeature.ImportFromOutlookAddIn), hands its tasks to the database and has no ribbon
	''' item of its own, so nothing is added; whether the edition has it is written to the log.
	''' </summary>
	Private Sub AddAddToMainUI()
		Logger.TraceMessage("Outlook add-in available: " & AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.ImportFromOutlookAddIn).ToString())
	End Sub

	''' <summary>
	''' Adds the options page of the add-ins to the options dialog. The Outlook add-in has no
	''' options in this program, so no page is added; the log says so.
	''' </summary>
	Private Sub CreateAddInTabOptionsPage()
		Logger.TraceMessage("No add-in options page: the add-ins have no options.")
	End Sub

	''' <summary>
	''' The state of the window when it is made: the menu actions are built and bound to their
	''' items, and, as no database is open yet, the no-database panel lies over the work area with
	''' New and Open while the task actions, the task pane and the task pages are off. Opening a
	''' database hides the panel; the task menu state (UpdateTaskMenuState) switches the actions on.
	''' </summary>
	Private Sub InitializeStartupState()
		' Each initializer makes its ActionMenu and binds the ribbon, tree, task pane and tray items
		' to it, so every item reaches its handler. They run once, here.
		Me.InitializeFileMenu()
		Me.InitializeEditMenu()
		Me.InitializeViewMenu()
		Me.InitializeTaskMenus()
		Me.InitializeMenuActions()
		Me.InitializeSyncMenu()
		Me.InitializeManageMenu()

		' New on the no-database panel and in the File menu's New sub-menu.
		ActionsFileMenu(eFileMenuAction.NewDatabase).AddVisibleBinding(Me.btnNewDatabase)
		ActionsFileMenu(eFileMenuAction.NewDatabase).AddVisibleBinding(Me.barBtnNewDatabase)
		' New from a template and the recent (default) database have handlers but no designer item:
		' they get theirs in the New and Open sub-menus.
		Dim fromTemplate As New BarButton() With {.Name = "barBtnNewDatabaseFromTemplate", .Caption = "New Database from a Template"}
		Dim recent As New BarButton() With {.Name = "barBtnOpenRecentDatabase", .Caption = "Open the Recent Database"}
		Me.barMnuNewDatabase.ItemLinks.Add(fromTemplate)
		Me.barMnuOpenDatabase.ItemLinks.Add(recent)
		ActionsFileMenu(eFileMenuAction.NewSampleOrTemplateDatabase).AddVisibleBinding(fromTemplate)
		ActionsFileMenu(eFileMenuAction.OpenRecentDB).AddVisibleBinding(recent)

		' The task actions, switched together by UpdateTaskMenuState (_editTaskEnableToggle).
		For Each action As eTasksMenuAction In [Enum].GetValues(GetType(eTasksMenuAction))
			Select Case action
				Case eTasksMenuAction.AddTaskGlobal, eTasksMenuAction.AddMultipleTasksGlobal
					' The tray's add entries pick their list themselves.
				Case Else
					Me._editTaskEnableToggle.Add(Me.ActionsTaskMenu(action))
			End Select
		Next
		' The view mode and filter choices, which need a list to show (_menuItemHandleView).
		For Each action As eViewMenuAction In New eViewMenuAction() {eViewMenuAction.View, eViewMenuAction.ViewSelectedToDoList, eViewMenuAction.ViewSelectedToDoListAndSubLists,
				eViewMenuAction.ViewAllToDoLists, eViewMenuAction.FilterMenu, eViewMenuAction.NoFilter, eViewMenuAction.FilterItem, eViewMenuAction.ToggleFilterSubtasks}
			Me._menuItemHandleView.Add(Me.ActionsViewMenu(action))
		Next

		Me._editTaskEnableToggle.b(False)
		Me._menuItemHandleView.b(False)
		Me.uiTaskPane.Enabled = False
		Me.pnlNotesContainer.Enabled = False
		Me.RibbonPageNotes.Visible = False
		Me.RibbonPageAttachments.Visible = False
		Me.RibbonPageSpreadSheet.Visible = False
		Me.RibbonPageSpreadsheetSortAndView.Visible = False
		Me.RibbonPageCategoryScheduler.Visible = False
		Me.RibbonPageCategoryTableTools.Visible = False

		' The Calendar Tools pages show while the scheduler is switched on.
		AddHandler Me.btnEnableScheduler.DownChanged, Sub(sender, e) Me.AdjustCalendarToRibbon()
		' Enable Scheduler stays pressed while the pane shows a calendar view, whichever item chose the view.
		AddHandler Me.uiTaskPane.CategoriesResulted, Sub(sender, e) Me.ActionsViewMenu(eViewMenuAction.ToggleScheduler).Checked = Me.uiTaskPane.ActiveViewType <> Tasks.UI.TaskPaneViewType.Grid

		Me.pnlOpeningDatabase.Visible = False
		Me.pnlNoDatabase.Visible = True
		Me.pnlNoDatabase.BringToFront()

		Me.InitializeMainWindowParts()
	End Sub

	''' <summary>Opens the tray menu on a right click on the tray icon.</summary>
	Private Sub OnTrayIconMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
		If e.Button = MouseButtons.Right Then
			Me.cmenuSystray.ShowPopup(Control.MousePosition)
		End If
	End Sub

#End Region

#Region " Feature adjustments of the ribbon (ApplyFeatureRestrictions) "

	''' <summary>The Notes tab: its advanced groups need advanced notes, the table tools also tables in notes.</summary>
	Private Sub AdjustNotesRibbonTab()
		Dim advanced As Boolean = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.NotesAdvanced)
		Me.RibbonPageGroupNotesStyles.Visible = advanced
		Me.RibbonPageGroupNotesParagraph.Visible = advanced
		Me.RibbonPageGroupNotesInsert.Visible = advanced
		Me.RibbonPageCategoryTableTools.Visible = advanced AndAlso AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.TablesInNotes)
	End Sub

	''' <summary>The notes panel and its full-screen editor follow the Notes feature.</summary>
	Private Sub AdjustNotesToRibbonTab()
		Dim notes As Boolean = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.Notes)
		ActionsViewMenu(eViewMenuAction.ToggleNotesPanel).Visible = notes
		ActionsViewMenu(eViewMenuAction.ToggleNotesFullScreenEditor).Visible = notes
	End Sub

	''' <summary>Shows undo and redo as the focused part allows them now.</summary>
	Private Sub AdjustUndoRedoMenu()
		Me.UpdateUndoRedoMenu()
	End Sub

	''' <summary>Filtering subtasks needs subtasks and filters; managing filters needs filters.</summary>
	Private Sub AdjustSpecialFilterToRibbon()
		Dim filters As Boolean = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.Filter)
		ActionsViewMenu(eViewMenuAction.ToggleFilterSubtasks).Visible = filters AndAlso AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.Subtasks)
		Me.barBtnToolFilterManage.Visible = filters
	End Sub

	''' <summary>The attachments panel's modes follow the Attachments feature, and the panel its mode.</summary>
	Private Sub AdjustShowAttachmentsToRibbon()
		Dim attachments As Boolean = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Attachments)
		ActionsViewMenu(eViewMenuAction.AttachmentsPanelAlwaysShow).Visible = attachments
		ActionsViewMenu(eViewMenuAction.AttachmentsPanelHideIfEmpty).Visible = attachments
		ActionsViewMenu(eViewMenuAction.AttachmentsPanelAlwaysHide).Visible = attachments
		Me.UpdateAttachmentsVisibility()
	End Sub

	''' <summary>The small calendar needs the calendar panel feature; the calendar views need the scheduler.</summary>
	Private Sub AdjustCalendarToRibbon()
		Dim calendarPanel As Boolean = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.SmallCalendarPanel)
		If Not calendarPanel Then
			Me.uiCalendarNavigator.Visible = False
			Me.uiSplitCalendarNavigator.Visible = False
		End If
		Dim scheduler As Boolean = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Scheduler)
		ActionsViewMenu(eViewMenuAction.ToggleScheduler).Visible = scheduler
		Me.RibbonPageCategoryScheduler.Visible = scheduler AndAlso Me.btnEnableScheduler.Down
	End Sub

	''' <summary>The quick access buttons (undo, redo, options) show with the main tool bar feature.</summary>
	Private Sub AdjustQuickAccessToRibbon()
		Me.RibbonControl.Toolbar.ItemLinks.Clear()
		If AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.MainToolbar) Then
			Me.RibbonControl.Toolbar.ItemLinks.Add(Me.btnUndo)
			Me.RibbonControl.Toolbar.ItemLinks.Add(Me.btnRedo)
			Me.RibbonControl.Toolbar.ItemLinks.Add(Me.btnOptions)
		End If
	End Sub

	''' <summary>Printing and exporting the task view needs full print and export; the selected tasks alone need single-task printing.</summary>
	Private Sub AdjuxtViewTasksPrintOptionsToRibbon()
		ActionsFileMenu(eFileMenuAction.PrintDialog).Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.FullPrintAndExport)
		Me.mnuPrintOrExport.Visible = AppServices.FeatureManager.IsEffectiveFeatureAllowed(eFeature.FullPrintAndExport)
	End Sub

	''' <summary>The quick edits that turn off reminders and recurrence follow their features.</summary>
	Private Sub AdjustRecurrencePanelToRibbon()
		ActionsTaskMenu(eTasksMenuAction.QEDisableReminder).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Reminders)
		ActionsTaskMenu(eTasksMenuAction.QEDisableRecurrence).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.Recurrence)
	End Sub

	''' <summary>Time tracking and e-mailing tasks follow their features.</summary>
	Private Sub AdjustToolsToRibbon()
		Dim timeTracking As Boolean = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.TimeTracking)
		ActionsTaskMenu(eTasksMenuAction.StartOrStopTimeTrackingTask).Visible = timeTracking
		ActionsTaskMenu(eTasksMenuAction.StartTimeTrackingCountdown).Visible = timeTracking
		Me.btnTaskTimer.Visible = timeTracking
		ActionsTaskMenu(eTasksMenuAction.MailTask).Visible = AppServices.FeatureManager.IsFeatureEffectivelyAllowed(eFeature.TaskMailing)
	End Sub

	''' <summary>
	''' The buying and upgrade items: Buy and the trial items while the copy is unregistered or on
	''' trial, the upgrade to a subscription for the paid STDL editions without one.
	''' </summary>
	Private Sub AdjustStdlLightToRibbon()
		Dim license As LicenseInfo = AppContext3.Instance.Licensing.License
		Dim canBuy As Boolean = Not license.IsRegistered OrElse license.IsTrial
		Me.btnBuy.Visible = canBuy
		Me._headerBuyButton.Visible = canBuy
		Me.btngroupHeaderTrialControls.Visibility = If(canBuy, BarItemVisibility.Always, BarItemVisibility.Never)
		Dim upgrade As Boolean = AppContext2.Session.IsStdl AndAlso Not AppContext2.Session.IsStdlSubscription
		Me.btngroupHeaderUpgradeToSubscription.Visibility = If(upgrade, BarItemVisibility.Always, BarItemVisibility.Never)
	End Sub

	''' <summary>
	''' Shows the trial tip in the ribbon header while the license is a trial or runs out, and
	''' returns whether the trial window is due.
	''' </summary>
	Private Function AdjustTrialWarningTip() As Boolean
		Dim license As LicenseInfo = AppContext3.Instance.Licensing.License
		Dim due As Boolean = license.IsTrial OrElse license.IsExpiring
		Me._trialInfoItem.Visibility = If(due, BarItemVisibility.Always, BarItemVisibility.Never)
		Return due
	End Function

#End Region

End Class
