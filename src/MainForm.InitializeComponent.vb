Imports ComponentOwl.BetterListView
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

''' <summary>
''' The controls of the main window, laid out plainly: the ribbon on top (the File menu is the
''' ribbon's application menu; the Notes, Attachments and Spreadsheet pages belong to the Task
''' category, the calendar page and the table layout page to their own categories), the list tree
''' and the small calendar on the left, the task pane in the middle with the notes and the
''' attachments below it, and the no-database panel over the whole work area until a database is
''' open. Every bar item stands in the ribbon page group, popup menu or sub-menu its name and its
''' menu action say. MainForm.Designer.vb names many of the same controls a second time under
''' older names (_notesEditor for rtbNotes, _openDatabaseButton for btnOpenDatabase...): those are
''' made too, but only the ones the code uses are laid out.
''' </summary>
Partial Friend Class MainForm
	Inherits FormBase

	''' <summary>
	''' Disposing the container also disposes everything created with Me.components: the timers, the
	''' tray icon, the tool tip controller and each menu made by Menu. MyBase.Dispose sits in
	''' Finally so the form is still torn down when one of those components throws.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			' On the finalizer path (disposing False) the managed components are left alone, and
			' only the base class cleans up.
			If disposing AndAlso Me.components IsNot Nothing Then
				Me.components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.SuspendLayout()

#Region " Components "
		Me.ToolTipMain = New ToolTip(Me.components)
		Me.ToolTipControllerMain = New DevExpress.Utils.ToolTipController(Me.components)
		Me.SpellChecker = New DevExpress.XtraSpellChecker.SpellChecker(Me.components)
		Me.ilTree = New ImageList(Me.components) With {.ColorDepth = ColorDepth.Depth32Bit, .ImageSize = New Size(16, 16)}
		Me.tmrShowFrmTrial = New Timer(Me.components) With {.Interval = 3000}
		Me.tmrShowQuickStartGuide = New Timer(Me.components) With {.Interval = 3000}
		Me.tmrOpenDatabase = New Timer(Me.components) With {.Interval = 100}
		Me.tmrShowFrmPromoUpgradeToSTDL = New Timer(Me.components) With {.Interval = 3000}
		Me.tmrEditToDoList = New Timer(Me.components) With {.Interval = 500}
		Me.tmrShowStickyNotes = New Timer(Me.components) With {.Interval = 1000}
		Me.tmrSaveWindowLocAndPos = New Timer(Me.components) With {.Interval = 1000}
		Me.systray = New NotifyIcon(Me.components) With {.Text = AppServices.FeatureManager.GetProductName(False, False), .Visible = True}

		Me.RibbonControl = New RibbonHost() With {.Name = "RibbonControl"}
		CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.myBarAndDockingController = New BarDockingController(Me.components)
		Me.myBarManager = New ToolbarManager(Me.components)
		CType(Me.myBarManager, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.barDockControlTop = New BarDockControl() With {.Name = "barDockControlTop", .Dock = DockStyle.Top}
		Me.barDockControlBottom = New BarDockControl() With {.Name = "barDockControlBottom", .Dock = DockStyle.Bottom}
		Me.barDockControlLeft = New BarDockControl() With {.Name = "barDockControlLeft", .Dock = DockStyle.Left}
		Me.barDockControlRight = New BarDockControl() With {.Name = "barDockControlRight", .Dock = DockStyle.Right}
		Me.notesBarWrap = New StandaloneBarDockControl() With {.Name = "notesBarWrap", .Dock = DockStyle.Fill}
		Me.myBarManager.Controller = Me.myBarAndDockingController
		Me.myBarManager.DockControls.Add(Me.barDockControlTop)
		Me.myBarManager.DockControls.Add(Me.barDockControlBottom)
		Me.myBarManager.DockControls.Add(Me.barDockControlLeft)
		Me.myBarManager.DockControls.Add(Me.barDockControlRight)
		Me.myBarManager.DockControls.Add(Me.notesBarWrap)
		Me.myBarManager.ToolTipController = Me.ToolTipControllerMain
		Me.myBarManager.Form = Me
#End Region

#Region " Bar items "
		Me.mnuAddMultipleTasks = Item(Of BarButton)("mnuAddMultipleTasks", "Add Multiple Tasks")
		Me.barMnuNewDatabase = Item(Of BarSubMenu)("barMnuNewDatabase", "New Database")
		Me.barMnuOpenDatabase = Item(Of BarSubMenu)("barMnuOpenDatabase", "Open Database")
		Me.barBtnCopyDatabase = Item(Of BarButton)("barBtnCopyDatabase", "Copy Database")
		Me.barBtnMoveDatabase = Item(Of BarButton)("barBtnMoveDatabase", "Move Database")
		Me.barBtnPrintOrExport = Item(Of BarButton)("barBtnPrintOrExport", "Print or Export...")
		Me.barBtnImportWizard = Item(Of BarButton)("barBtnImportWizard", "Import Wizard")
		Me.barBtnDeployToUsb = Item(Of BarButton)("barBtnDeployToUsb", "Deploy to USB")
		Me.barBtnUpgradeToStdlInFileMenu = Item(Of BarButton)("barBtnUpgradeToStdlInFileMenu", "Upgrade")
		Me.barMnuAdvanced = Item(Of BarSubMenu)("barMnuAdvanced", "Advanced")
		Me.barBtnHideToTray = Item(Of BarButton)("barBtnHideToTray", "Hide To Tray")
		Me.barBtnExit = Item(Of BarButton)("barBtnExit", "Exit")
		Me.barBtnExportTree = Item(Of BarButton)("barBtnExportTree", "Export Tree")
		Me.barBtnExportToStdlOnline = Item(Of BarButton)("barBtnExportToStdlOnline", "Export to Online")
		Me.barBtnImportTaskCoach = Item(Of BarButton)("barBtnImportTaskCoach", "Import Task Coach")
		Me.barBtnImportDailyToDoList = Item(Of BarButton)("barBtnImportDailyToDoList", "Import Daily To-Do List")
		Me.barBtnImportPowerToDoList = Item(Of BarButton)("barBtnImportPowerToDoList", "Import Power To-Do List")
		Me.barBtnImportSwiftToDoListLite = Item(Of BarButton)("barBtnImportSwiftToDoListLite", "Import from Lite")
		Me.barBtnImportTreeNotes = Item(Of BarButton)("barBtnImportTreeNotes", "Import Tree Notes")
		Me.barBtnDatabaseInfo = Item(Of BarButton)("barBtnDatabaseInfo", "Database Info")
		Me.barChkEnableBeta = Item(Of BarCheck)("barChkEnableBeta", "Enable Beta Features")
		Me.barBtnTimeTracker = Item(Of BarButton)("barBtnTimeTracker", "Time Tracker")
		Me.barBtnStartTimeTracker90Minutes = Item(Of BarButton)("barBtnStartTimeTracker90Minutes", "Start Time Tracker 90 min")
		Me.barBtnStartTimeTracker60Minutes = Item(Of BarButton)("barBtnStartTimeTracker60Minutes", "Start Time Tracker 60 min")
		Me.barBtnStartTimeTracker50Minutes = Item(Of BarButton)("barBtnStartTimeTracker50Minutes", "Start Time Tracker 50 min")
		Me.barBtnStartTimeTracker45Minutes = Item(Of BarButton)("barBtnStartTimeTracker45Minutes", "Start Time Tracker 45 min")
		Me.barBtnStartTimeTracker40Minutes = Item(Of BarButton)("barBtnStartTimeTracker40Minutes", "Start Time Tracker 40 min")
		Me.barBtnStartTimeTracker30Minutes = Item(Of BarButton)("barBtnStartTimeTracker30Minutes", "Start Time Tracker 30 min")
		Me.barBtnStartTimeTracker20Minutes = Item(Of BarButton)("barBtnStartTimeTracker20Minutes", "Start Time Tracker 20 min")
		Me.barBtnStartTimeTracker15Minutes = Item(Of BarButton)("barBtnStartTimeTracker15Minutes", "Start Time Tracker 15 min")
		Me.barBtnStartTimeTracker10Minutes = Item(Of BarButton)("barBtnStartTimeTracker10Minutes", "Start Time Tracker 10 min")
		Me.barBtnStartTimeTracker5Minutes = Item(Of BarButton)("barBtnStartTimeTracker5Minutes", "Start Time Tracker 5 min")
		Me.barMnuMultiPriority = Item(Of BarSubMenu)("barMnuMultiPriority", "Priority")
		Me.barBtnMultiDueDate = Item(Of BarButton)("barBtnMultiDueDate", "Due Date")
		Me.barBtnMultiStartDate = Item(Of BarButton)("barBtnMultiStartDate", "Start Date")
		Me.barBtnMultiCompletionDate = Item(Of BarButton)("barBtnMultiCompletionDate", "Completion Date")
		Me.barMnuMultiType = Item(Of BarSubMenu)("barMnuMultiType", "Type")
		Me.barMnuMultiAssignedTo = Item(Of BarSubMenu)("barMnuMultiAssignedTo", "Assigned To")
		Me.barMnuMultiContext = Item(Of BarSubMenu)("barMnuMultiContext", "Context")
		Me.barBtnMultiTimeEstimate = Item(Of BarButton)("barBtnMultiTimeEstimate", "Time Estimate")
		Me.barBtnMultiTimeSpent = Item(Of BarButton)("barBtnMultiTimeSpent", "Time Spent")
		Me.barMnuMultiPercent = Item(Of BarSubMenu)("barMnuMultiPercent", "Percent")
		Me.barBtnMultiDisableReminders = Item(Of BarButton)("barBtnMultiDisableReminders", "Disable Reminders")
		Me.barBtnMultiPriorityIncrease = Item(Of BarButton)("barBtnMultiPriorityIncrease", "Priority Increase")
		Me.barBtnMultiPriorityDecrease = Item(Of BarButton)("barBtnMultiPriorityDecrease", "Priority Decrease")
		Me.barBtnMultiPriorityNew = Item(Of BarButton)("barBtnMultiPriorityNew", "Priority New")
		Me.barBtnMultiTypeEmpty = Item(Of BarButton)("barBtnMultiTypeEmpty", "Type Empty")
		Me.barBtnMultiTypeNew = Item(Of BarButton)("barBtnMultiTypeNew", "Type New")
		Me.barBtnMultiAssigneeSet = Item(Of BarButton)("barBtnMultiAssigneeSet", "Assignee Set")
		Me.barBtnMultiContactNew = Item(Of BarButton)("barBtnMultiContactNew", "Contact New")
		Me.barBtnMultiContextEmpty = Item(Of BarButton)("barBtnMultiContextEmpty", "Context Empty")
		Me.barBtnMultiContextNew = Item(Of BarButton)("barBtnMultiContextNew", "Context New")
		Me.barBtnMultiPercent0 = Item(Of BarButton)("barBtnMultiPercent0", "0%")
		Me.barBtnMultiPercent10 = Item(Of BarButton)("barBtnMultiPercent10", "10%")
		Me.barBtnMultiPercent20 = Item(Of BarButton)("barBtnMultiPercent20", "20%")
		Me.barBtnMultiPercent30 = Item(Of BarButton)("barBtnMultiPercent30", "30%")
		Me.barBtnMultiPercent40 = Item(Of BarButton)("barBtnMultiPercent40", "40%")
		Me.barBtnMultiPercent50 = Item(Of BarButton)("barBtnMultiPercent50", "50%")
		Me.barBtnMultiPercent60 = Item(Of BarButton)("barBtnMultiPercent60", "60%")
		Me.barBtnMultiPercent70 = Item(Of BarButton)("barBtnMultiPercent70", "70%")
		Me.barBtnMultiPercent80 = Item(Of BarButton)("barBtnMultiPercent80", "80%")
		Me.barBtnMultiPercent90 = Item(Of BarButton)("barBtnMultiPercent90", "90%")
		Me.barBtnMultiPercent100 = Item(Of BarButton)("barBtnMultiPercent100", "100%")
		Me.barBtnMultiPercentOther = Item(Of BarButton)("barBtnMultiPercentOther", "Other...")
		Me.barMnuMultiStatus = Item(Of BarSubMenu)("barMnuMultiStatus", "Status")
		Me.barBtnMultiStatusNew = Item(Of BarButton)("barBtnMultiStatusNew", "Status New")
		Me.barBtnMultiDisableRecurrence = Item(Of BarButton)("barBtnMultiDisableRecurrence", "Disable Recurrence")
		Me.barBtnOpenDatabase = Item(Of BarButton)("barBtnOpenDatabase", "Open Database")
		Me.barBtnToolViewSelectedList = Item(Of BarCheck)("barBtnToolViewSelectedList", "Selected List")
		Me.barBtnToolViewSelectedAndSublists = Item(Of BarCheck)("barBtnToolViewSelectedAndSublists", "Selected List and Sub-Lists")
		Me.barBtnToolViewAllLists = Item(Of BarCheck)("barBtnToolViewAllLists", "All Lists")
		Me.barBtnToolFilterManage = Item(Of BarButton)("barBtnToolFilterManage", "Manage Filters...")
		Me.notesBarInsertDateTime = Item(Of BarButton)("notesBarInsertDateTime", "Date and Time")
		Me.notesBarInsertDate = Item(Of BarButton)("notesBarInsertDate", "Date")
		Me.notesBarInsertTime = Item(Of BarButton)("notesBarInsertTime", "Time")
		Me.notesBarInsertLongDate = Item(Of BarButton)("notesBarInsertLongDate", "Long Date")
		Me.notesBarInsertLongDateTime = Item(Of BarButton)("notesBarInsertLongDateTime", "Long Date with Time")
		Me.notesBarHighlight = Item(Of BarButton)("notesBarHighlight", "Highlight")
		Me.notesBarFontColor = Item(Of BarButton)("notesBarFontColor", "Font Color")
		Me.notesBarFontBackColor = Item(Of BarButton)("notesBarFontBackColor", "Font Background Color")
		Me.notesBarImport = Item(Of BarButton)("notesBarImport", "Load...")
		Me.notesBarImportAppend = Item(Of BarButton)("notesBarImportAppend", "Append...")
		Me.notesBarPrint = Item(Of BarButton)("notesBarPrint", "Print...")
		Me.notesBarPrintPreview = Item(Of BarButton)("notesBarPrintPreview", "Print Preview...")
		Me.notesBarFormatRemoveSelection = Item(Of BarButton)("notesBarFormatRemoveSelection", "Remove Formatting from Selection")
		Me.notesBarFormatRemove = Item(Of BarButton)("notesBarFormatRemove", "Remove Formatting")
		Me.notesBarClear = Item(Of BarButton)("notesBarClear", "Clear")
		Me.notesBarSpellCheck = Item(Of BarButton)("notesBarSpellCheck", "Set Proofing Language...")
		Me.notesBarAutoSpellCheck = Item(Of BarCheck)("notesBarAutoSpellCheck", "Auto Spell Check")
		Me.notesBarLanguageMenu = Item(Of BarSubMenu)("notesBarLanguageMenu", "Language")
		Me.notesBarLanguageDownload = Item(Of BarButton)("notesBarLanguageDownload", "Download More Languages...")
		Me.notesBarLanguageEnglish = Item(Of BarCheck)("notesBarLanguageEnglish", "English (International)")
		Me.systrayMenuShow = Item(Of BarButton)("systrayMenuShow", "Show")
		Me.systrayMenuAdd = Item(Of BarButton)("systrayMenuAdd", "Add")
		Me.systrayMenuAddMulti = Item(Of BarButton)("systrayMenuAddMulti", "Add Multi")
		Me.systrayMenuOptions = Item(Of BarButton)("systrayMenuOptions", "Options")
		Me.systrayMenuHelp = Item(Of BarButton)("systrayMenuHelp", "Help")
		Me.systrayMenuAbout = Item(Of BarButton)("systrayMenuAbout", "About")
		Me.systrayMenuExit = Item(Of BarButton)("systrayMenuExit", "Exit")
		Me.barBtnNewDatabase = Item(Of BarButton)("barBtnNewDatabase", "New Database")
		Me.barBtnMultiHideUntil = Item(Of BarButton)("barBtnMultiHideUntil", "Hide Until")
		Me.mnuAddMultipleSubtasks = Item(Of BarButton)("mnuAddMultipleSubtasks", "Add Multiple Subtasks")
		Me.barChkFilterSubtasks = Item(Of BarCheck)("barChkFilterSubtasks", "Filter Subtasks")
		Me.btnAddSubtask = Item(Of BarButton)("btnAddSubtask", "Add Subtask")
		Me.btnAddMultipleTasks = Item(Of BarButton)("btnAddMultipleTasks", "Add Multiple Tasks")
		Me.btnMarkTaskDone = Item(Of BarButton)("btnMarkTaskDone", "Mark Task Done")
		Me.btnDeleteTask = Item(Of BarButton)("btnDeleteTask", "Delete Task")
		Me.btnSkinSilver = Item(Of BarButton)("btnSkinSilver", "Skin Silver")
		Me.btnSkinWin7 = Item(Of BarButton)("btnSkinWin7", "Skin Win 7")
		Me.btnSkinMetroDarkGray = Item(Of BarButton)("btnSkinMetroDarkGray", "Skin Metro Dark Gray")
		Me.btnSkinDefault = Item(Of BarButton)("btnSkinDefault", "Skin Default")
		Me.btnMoveTaskLeft = Item(Of BarButton)("btnMoveTaskLeft", "Move Task Left")
		Me.btnMoveTaskUp = Item(Of BarButton)("btnMoveTaskUp", "Move Task Up")
		Me.btnEmailTask = Item(Of BarButton)("btnEmailTask", "Email Task")
		Me.btnTaskTimer = Item(Of BarButton)("btnTaskTimer", "Task Timer")
		Me.btnFilter = Item(Of BarButton)("btnFilter", "Filter")
		Me.btnCopy = Item(Of BarButton)("btnCopy", "Copy")
		Me.btnPaste = Item(Of BarButton)("btnPaste", "Paste")
		Me.btnRedo = Item(Of BarButton)("btnRedo", "Redo")
		Me.btnSelect = Item(Of BarButton)("btnSelect", "Select")
		Me.btnAddToDoList = Item(Of BarButton)("btnAddToDoList", "Add To-Do List")
		Me.btnAddSubMemo = Item(Of BarButton)("btnAddSubMemo", "Add Sub Memo")
		Me.btnEditTreeItem = Item(Of BarButton)("btnEditTreeItem", "Edit List")
		Me.btnDeleteTreeItem = Item(Of BarButton)("btnDeleteTreeItem", "Delete List")
		Me.btnMoveTreeItemRight = Item(Of BarButton)("btnMoveTreeItemRight", "Move Tree Item Right")
		Me.btnMoveTreeItemUp = Item(Of BarButton)("btnMoveTreeItemUp", "Move Tree Item Up")
		Me.btnMoveTreeItemDown = Item(Of BarButton)("btnMoveTreeItemDown", "Move Tree Item Down")
		Me.btnTreeCollapseAll = Item(Of BarButton)("btnTreeCollapseAll", "Tree Collapse All")
		Me.btnTreeAZSort = Item(Of BarButton)("btnTreeAZSort", "Sort A-Z")
		Me.btnTreeCustomize = Item(Of BarButton)("btnTreeCustomize", "Tree Customize")
		Me.btnDisableHideUntil = Item(Of BarButton)("btnDisableHideUntil", "Disable Hide Until")
		Me.btnCleanDoneTasks = Item(Of BarButton)("btnCleanDoneTasks", "Clean Done Tasks")
		Me.btnShowTree = Item(Of BarButton)("btnShowTree", "Show Tree")
		Me.btnShowCalendarPanel = Item(Of BarButton)("btnShowCalendarPanel", "Show Calendar Panel")
		Me.btnShowTaskViewHeader = Item(Of BarButton)("btnShowTaskViewHeader", "Show Task View Header")
		Me.btnShowNotesPanel = Item(Of BarButton)("btnShowNotesPanel", "Show Notes Panel")
		Me.btnManagePriorities = Item(Of BarButton)("btnManagePriorities", "Manage Priorities")
		Me.btnManageTypes = Item(Of BarButton)("btnManageTypes", "Manage Types")
		Me.btnManageStatuses = Item(Of BarButton)("btnManageStatuses", "Manage Statuses")
		Me.btnManageContacts = Item(Of BarButton)("btnManageContacts", "Manage Contacts")
		Me.btnManageContexts = Item(Of BarButton)("btnManageContexts", "Manage Contexts")
		Me.btnManageFilters = Item(Of BarButton)("btnManageFilters", "Manage Filters")
		Me.btnManageColumns = Item(Of BarButton)("btnManageColumns", "Manage Columns")
		Me.btnManageArchivedTasks = Item(Of BarButton)("btnManageArchivedTasks", "Manage Archived Tasks")
		Me.btnSync = Item(Of BarButton)("btnSync", "Sync")
		Me.btnSyncGuide = Item(Of BarButton)("btnSyncGuide", "Guide")
		Me.btnSyncLogOut = Item(Of BarButton)("btnSyncLogOut", "Log Out")
		Me.btnSyncUnSync = Item(Of BarButton)("btnSyncUnSync", "Unsync")
		Me.btnHelp = Item(Of BarButton)("btnHelp", "Help")
		Me.btnQuickStartGuide = Item(Of BarButton)("btnQuickStartGuide", "Quick Start Guide")
		Me.btnHotkeyOverview = Item(Of BarButton)("btnHotkeyOverview", "Hotkey Overview")
		Me.btnContactSupport = Item(Of BarButton)("btnContactSupport", "Contact Support")
		Me.btnCheckForUpdates = Item(Of BarButton)("btnCheckForUpdates", "Check For Updates")
		Me.btnEnterOrReEnterLicenseCode = Item(Of BarButton)("btnEnterOrReEnterLicenseCode", "Enter License Code")
		Me.btnAbout = Item(Of BarButton)("btnAbout", "About")
		Me.btnResourceFacebook = Item(Of BarButton)("btnResourceFacebook", "Facebook")
		Me.btnResourceTwitter = Item(Of BarButton)("btnResourceTwitter", "Twitter")
		Me.btnResourceGooglePlus = Item(Of BarButton)("btnResourceGooglePlus", "Google Plus")
		Me.btnResourceSTDLBlog = Item(Of BarButton)("btnResourceSTDLBlog", "Blog")
		Me.btnResourceSTDLHomepage = Item(Of BarButton)("btnResourceSTDLHomepage", "Homepage")
		Me.btnResourceGetOrganizedStepByStep = Item(Of BarButton)("btnResourceGetOrganizedStepByStep", "Get Organized Step by Step")
		Me.btnResourceTelleniaHomepage = Item(Of BarButton)("btnResourceTelleniaHomepage", "Tellenia Homepage")
		Me.mnuSelectAllDoneTasks = Item(Of BarButton)("mnuSelectAllDoneTasks", "Select All Done Tasks")
		Me.mnuSelectAllUndoneTasks = Item(Of BarButton)("mnuSelectAllUndoneTasks", "Select All Undone Tasks")
		Me.mnuInvertSelection = Item(Of BarButton)("mnuInvertSelection", "Invert Selection")
		Me.mnuClearSelection = Item(Of BarButton)("mnuClearSelection", "Clear Selection")
		Me.btnNotesPaste = Item(Of BarButton)("btnNotesPaste", "Paste")
		Me.btnNotesCut = Item(Of BarButton)("btnNotesCut", "Cut")
		Me.btnNotesCopy = Item(Of BarButton)("btnNotesCopy", "Copy")
		Me.PasteItem1 = Item(Of DevExpress.XtraRichEdit.UI.PasteItem)("PasteItem1", "Paste")
		Me.CutItem1 = Item(Of DevExpress.XtraRichEdit.UI.CutItem)("CutItem1", "Cut")
		Me.CopyItem1 = Item(Of DevExpress.XtraRichEdit.UI.CopyItem)("CopyItem1", "Copy")
		Me.PasteSpecialItem1 = Item(Of DevExpress.XtraRichEdit.UI.PasteSpecialItem)("PasteSpecialItem1", "Paste Special")
		Me.btngroupNotesFontNameAndSize = Item(Of BarButtonGroup)("btngroupNotesFontNameAndSize", "Font Name And Size")
		Me.cmbNotesChangeFontName = Item(Of DevExpress.XtraRichEdit.UI.ChangeFontNameItem)("cmbNotesChangeFontName", "Font")
		Me.cmbNotesChangeFontSize = Item(Of DevExpress.XtraRichEdit.UI.ChangeFontSizeItem)("cmbNotesChangeFontSize", "Font Size")
		Me.btnNotesIncreaseFontSize = Item(Of DevExpress.XtraRichEdit.UI.FontSizeIncreaseItem)("btnNotesIncreaseFontSize", "Increase Font Size")
		Me.btnNotesDecreaseFontSize = Item(Of DevExpress.XtraRichEdit.UI.FontSizeDecreaseItem)("btnNotesDecreaseFontSize", "Decrease Font Size")
		Me.btnNotesForeColor = Item(Of DevExpress.XtraRichEdit.UI.ChangeFontColorItem)("btnNotesForeColor", "Fore Color")
		Me.btnNotesBackColor = Item(Of DevExpress.XtraRichEdit.UI.ChangeFontBackColorItem)("btnNotesBackColor", "Back Color")
		Me.btnNotesDropdownStylesGallery = Item(Of DevExpress.XtraRichEdit.UI.GalleryChangeStyleItem)("btnNotesDropdownStylesGallery", "Styles")
		Me.btnNotesBold = Item(Of BarButton)("btnNotesBold", "Bold")
		Me.btnNotesItalic = Item(Of BarButton)("btnNotesItalic", "Italic")
		Me.btnNotesUnderline = Item(Of BarButton)("btnNotesUnderline", "Underline")
		Me.btnNotesStrikeThrough = Item(Of BarButton)("btnNotesStrikeThrough", "Strike Through")
		Me.btngroupNotesFontStyles = Item(Of BarButtonGroup)("btngroupNotesFontStyles", "Font Styles")
		Me.btnNotesList = Item(Of BarButton)("btnNotesList", "List")
		Me.btnNotesNumberedList = Item(Of BarButton)("btnNotesNumberedList", "Numbered List")
		Me.btnNotesMultiLevelList = Item(Of BarButton)("btnNotesMultiLevelList", "Multi Level List")
		Me.btngroupNotesLists = Item(Of BarButtonGroup)("btngroupNotesLists", "Lists")
		Me.btnNotesInsertDateTime = Item(Of BarButton)("btnNotesInsertDateTime", "Insert Date Time")
		Me.btnNotesInsertSeparator = Item(Of BarButton)("btnNotesInsertSeparator", "Insert Separator")
		Me.btnNotesInsertImage = Item(Of BarButton)("btnNotesInsertImage", "Insert Image")
		Me.btngroupNotesParagraphAlignment = Item(Of BarButtonGroup)("btngroupNotesParagraphAlignment", "Alignment")
		Me.btnNotesParagraphAlignLeft = Item(Of BarButton)("btnNotesParagraphAlignLeft", "Align Left")
		Me.btnNotesParagraphAlignCenter = Item(Of BarButton)("btnNotesParagraphAlignCenter", "Align Center")
		Me.btnNotesParagraphAlignRight = Item(Of BarButton)("btnNotesParagraphAlignRight", "Align Right")
		Me.btnNotesParagraphIndent = Item(Of BarButton)("btnNotesParagraphIndent", "Indent")
		Me.btnNotesParagraphOutdent = Item(Of BarButton)("btnNotesParagraphOutdent", "Outdent")
		Me.btngroupNotesParagraphIndentOutdent = Item(Of BarButtonGroup)("btngroupNotesParagraphIndentOutdent", "Indent Outdent")
		Me.btnNotesHyperlink = Item(Of BarButton)("btnNotesHyperlink", "Hyperlink")
		Me.mnuAttachmentsPanelAlwaysShow = Item(Of BarButtonItem)("mnuAttachmentsPanelAlwaysShow", "Always Show")
		Me.mnuAttachmentsPanelHideIfEmpty = Item(Of BarButtonItem)("mnuAttachmentsPanelHideIfEmpty", "Hide If Empty")
		Me.mnuAttachmentsPanelAlwaysHide = Item(Of BarButtonItem)("mnuAttachmentsPanelAlwaysHide", "Always Hide")
		Me.btnCutTree = Item(Of BarButtonItem)("btnCutTree", "Cut Tree")
		Me.btnCopyTree = Item(Of BarButtonItem)("btnCopyTree", "Copy Tree")
		Me.btnPasteTree = Item(Of BarButtonItem)("btnPasteTree", "Paste Tree")
		Me.btnAddAttachmentFileShortcut = Item(Of BarButtonItem)("btnAddAttachmentFileShortcut", "Add Attachment File Shortcut")
		Me.btnAddAttachmentFolder = Item(Of BarButtonItem)("btnAddAttachmentFolder", "Add Attachment Folder")
		Me.btnAddAttachmentEmailAddress = Item(Of BarButtonItem)("btnAddAttachmentEmailAddress", "Add Attachment Email Address")
		Me.btnAddAttachmentPaste = Item(Of BarButtonItem)("btnAddAttachmentPaste", "Add Attachment Paste")
		Me.mnuOptions = Item(Of BarButtonItem)("mnuOptions", "Options...")
		Me.btnAddSpreadsheet = Item(Of BarButtonItem)("btnAddSpreadsheet", "Add Spreadsheet")
		Me.btnAddSubSpreadsheet = Item(Of BarButtonItem)("btnAddSubSpreadsheet", "Add Sub Spreadsheet")
		Me.btnSpreadsheetPaste = Item(Of BarButton)("btnSpreadsheetPaste", "Paste")
		Me.btnSpreadsheetCopy = Item(Of BarButton)("btnSpreadsheetCopy", "Copy")
		Me.btnSpreadsheetIncreaseFontSize = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("btnSpreadsheetIncreaseFontSize", "Increase Font Size")
		Me.btnSpreadsheetDecreaseFontSize = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("btnSpreadsheetDecreaseFontSize", "Decrease Font Size")
		Me.btngroupSpreadsheetFontStyles = Item(Of BarButtonGroup)("btngroupSpreadsheetFontStyles", "Font Styles")
		Me.btnSpreadsheetItalic = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("btnSpreadsheetItalic", "Italic")
		Me.btnSpreadsheetUnderline = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("btnSpreadsheetUnderline", "Underline")
		Me.SpreadsheetCommandBarSubItem1 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("SpreadsheetCommandBarSubItem1", "Commands 1")
		Me.SpreadsheetCommandBarButtonItem7 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem7", "Command 7")
		Me.SpreadsheetCommandBarButtonItem8 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem8", "Command 8")
		Me.SpreadsheetCommandBarButtonItem11 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem11", "Command 11")
		Me.SpreadsheetCommandBarButtonItem12 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem12", "Command 12")
		Me.SpreadsheetCommandBarButtonItem13 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem13", "Command 13")
		Me.SpreadsheetCommandBarButtonItem14 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem14", "Command 14")
		Me.SpreadsheetCommandBarButtonItem16 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem16", "Command 16")
		Me.SpreadsheetCommandBarButtonItem17 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem17", "Command 17")
		Me.SpreadsheetCommandBarButtonItem18 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem18", "Command 18")
		Me.SpreadsheetCommandBarButtonItem19 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem19", "Command 19")
		Me.ChangeBorderLineColorItem1 = Item(Of DevExpress.XtraSpreadsheet.UI.ChangeBorderLineColorItem)("ChangeBorderLineColorItem1", "Line Color")
		Me.ChangeBorderLineStyleItem1 = Item(Of DevExpress.XtraSpreadsheet.UI.ChangeBorderLineStyleItem)("ChangeBorderLineStyleItem1", "Line Style")
		Me.btngroupSpreadsheetColors = Item(Of BarButtonGroup)("btngroupSpreadsheetColors", "Colors")
		Me.btnSpreadsheetChangeCellFillColor = Item(Of DevExpress.XtraSpreadsheet.UI.ChangeCellFillColorItem)("btnSpreadsheetChangeCellFillColor", "Fill Color")
		Me.btnSpreadsheetChangeFontColorItem = Item(Of DevExpress.XtraSpreadsheet.UI.ChangeFontColorItem)("btnSpreadsheetChangeFontColorItem", "Font Color")
		Me.btngroupSpreadsheetParagraphAlignmentVertical = Item(Of BarButtonGroup)("btngroupSpreadsheetParagraphAlignmentVertical", "Alignment Vertical")
		Me.btnSpreadsheetAlignTop = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("btnSpreadsheetAlignTop", "Align Top")
		Me.btnSpreadsheetAlignMiddle = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("btnSpreadsheetAlignMiddle", "Align Middle")
		Me.btnSpreadsheetAlignBottom = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("btnSpreadsheetAlignBottom", "Align Bottom")
		Me.btnSpreadsheetAlignLeft = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("btnSpreadsheetAlignLeft", "Align Left")
		Me.btnSpreadsheetAlignCenter = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("btnSpreadsheetAlignCenter", "Align Center")
		Me.btnSpreadsheetAlignRight = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("btnSpreadsheetAlignRight", "Align Right")
		Me.btnSpreadsheetDecreaseIndent = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("btnSpreadsheetDecreaseIndent", "Decrease Indent")
		Me.btnSpreadsheetIncreaseIndent = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("btnSpreadsheetIncreaseIndent", "Increase Indent")
		Me.btnSpreadsheetWrapText = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("btnSpreadsheetWrapText", "Wrap Text")
		Me.btnSpreadSheetMergeCellsDropdown = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("btnSpreadSheetMergeCellsDropdown", "Merge Cells")
		Me.SpreadsheetCommandBarCheckItem12 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("SpreadsheetCommandBarCheckItem12", "Option 12")
		Me.SpreadsheetCommandBarButtonItem22 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem22", "Command 22")
		Me.SpreadsheetCommandBarButtonItem23 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem23", "Command 23")
		Me.SpreadsheetCommandBarButtonItem24 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem24", "Command 24")
		Me.btngroupSpreadsheetCellFormatting = Item(Of BarButtonGroup)("btngroupSpreadsheetCellFormatting", "Cell Formatting")
		Me.btnSpreadsheetFormatAccounting = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("btnSpreadsheetFormatAccounting", "Format Accounting")
		Me.SpreadsheetCommandBarButtonItem25 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem25", "Command 25")
		Me.SpreadsheetCommandBarButtonItem26 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem26", "Command 26")
		Me.SpreadsheetCommandBarButtonItem27 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem27", "Command 27")
		Me.SpreadsheetCommandBarButtonItem28 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem28", "Command 28")
		Me.SpreadsheetCommandBarButtonItem29 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem29", "Command 29")
		Me.btnSpreadsheetFormatPercent = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("btnSpreadsheetFormatPercent", "Format Percent")
		Me.btnSpreadsheetFormatComma = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("btnSpreadsheetFormatComma", "Format Comma")
		Me.btngroupSpreadsheetFormattingDecimalSpaces = Item(Of BarButtonGroup)("btngroupSpreadsheetFormattingDecimalSpaces", "Formatting Decimal Spaces")
		Me.btnSpreadsheetFormatDecimalPlacesLess = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("btnSpreadsheetFormatDecimalPlacesLess", "Decrease Decimal")
		Me.btnSpreadsheetFormatDecimalPlacesRight = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("btnSpreadsheetFormatDecimalPlacesRight", "Increase Decimal")
		Me.btnSpreadsheetInsertCells = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("btnSpreadsheetInsertCells", "Insert Cells")
		Me.SpreadsheetCommandBarButtonItem34 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem34", "Command 34")
		Me.SpreadsheetCommandBarButtonItem35 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem35", "Command 35")
		Me.SpreadsheetCommandBarButtonItem36 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem36", "Command 36")
		Me.btnSpreadsheetDeleteCells = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("btnSpreadsheetDeleteCells", "Delete Cells")
		Me.SpreadsheetCommandBarButtonItem37 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem37", "Command 37")
		Me.SpreadsheetCommandBarButtonItem38 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem38", "Command 38")
		Me.SpreadsheetCommandBarButtonItem39 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem39", "Command 39")
		Me.btnSpreadsheetFormat = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("btnSpreadsheetFormat", "Format")
		Me.SpreadsheetCommandBarButtonItem40 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem40", "Command 40")
		Me.SpreadsheetCommandBarButtonItem41 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem41", "Command 41")
		Me.SpreadsheetCommandBarSubItem7 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("SpreadsheetCommandBarSubItem7", "Commands 7")
		Me.SpreadsheetCommandBarButtonItem42 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem42", "Command 42")
		Me.SpreadsheetCommandBarButtonItem43 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem43", "Command 43")
		Me.SpreadsheetCommandBarButtonItem44 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem44", "Command 44")
		Me.SpreadsheetCommandBarButtonItem45 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem45", "Command 45")
		Me.SpreadsheetCommandBarButtonItem46 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem46", "Command 46")
		Me.SpreadsheetCommandBarButtonItem47 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem47", "Command 47")
		Me.SpreadsheetCommandBarButtonItem48 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem48", "Command 48")
		Me.btnSpreadsheetAutosum = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("btnSpreadsheetAutosum", "Autosum")
		Me.SpreadsheetCommandBarButtonItem49 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem49", "Command 49")
		Me.SpreadsheetCommandBarButtonItem50 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem50", "Command 50")
		Me.SpreadsheetCommandBarButtonItem51 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem51", "Command 51")
		Me.SpreadsheetCommandBarButtonItem52 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem52", "Command 52")
		Me.SpreadsheetCommandBarButtonItem53 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem53", "Command 53")
		Me.btnSpreadsheetFill = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("btnSpreadsheetFill", "Fill")
		Me.SpreadsheetCommandBarButtonItem54 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem54", "Command 54")
		Me.SpreadsheetCommandBarButtonItem55 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem55", "Command 55")
		Me.SpreadsheetCommandBarButtonItem56 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem56", "Command 56")
		Me.SpreadsheetCommandBarButtonItem57 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem57", "Command 57")
		Me.SpreadsheetCommandBarButtonItem58 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem58", "Command 58")
		Me.SpreadsheetCommandBarButtonItem60 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem60", "Command 60")
		Me.btnSpreadsheetImport = Item(Of BarButtonItem)("btnSpreadsheetImport", "Import")
		Me.btnSpreadsheetExport = Item(Of BarButtonItem)("btnSpreadsheetExport", "Export")
		Me.btnSpreadsheetPrintMenu = Item(Of BarButtonItem)("btnSpreadsheetPrintMenu", "Print")
		Me.btnSpreadsheetGridlines = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("btnSpreadsheetGridlines", "Gridlines")
		Me.btnSpreadsheetHeadings = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("btnSpreadsheetHeadings", "Headings")
		Me.btnSpreadsheetZoomOut = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("btnSpreadsheetZoomOut", "Zoom Out")
		Me.btnSpreadsheetZoomIn = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("btnSpreadsheetZoomIn", "Zoom In")
		Me.btnSpreadsheetZoom100 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("btnSpreadsheetZoom100", "Zoom 100")
		Me.SpreadsheetCommandBarButtonItem4 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem4", "Command 4")
		Me.SpreadsheetCommandBarButtonItem20 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem20", "Command 20")
		Me.SpreadsheetCommandBarButtonItem21 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem21", "Command 21")
		Me.SpreadsheetCommandBarButtonItem64 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem64", "Command 64")
		Me.mnuSpreadsheetPrint = Item(Of BarButtonItem)("mnuSpreadsheetPrint", "Print")
		Me.mnuSpreadsheetPrintPreview = Item(Of BarButtonItem)("mnuSpreadsheetPrintPreview", "Print Preview")
		Me.mnuSpreadsheetQuickPrint = Item(Of BarButtonItem)("mnuSpreadsheetQuickPrint", "Quick Print")
		Me.btnSpreadsheetInsertDateTime = Item(Of BarButtonItem)("btnSpreadsheetInsertDateTime", "Insert Date Time")
		Me.btnSpreadsheetInsertImage = Item(Of BarButtonItem)("btnSpreadsheetInsertImage", "Insert Image")
		Me.btnSpreadsheetInsertOrEditHyperlink = Item(Of BarButtonItem)("btnSpreadsheetInsertOrEditHyperlink", "Insert Or Edit Hyperlink")
		Me.mnuSpreadsheetInsertDateAndTime = Item(Of BarButtonItem)("mnuSpreadsheetInsertDateAndTime", "Insert Date And Time")
		Me.mnuSpreadsheetInsertDate = Item(Of BarButtonItem)("mnuSpreadsheetInsertDate", "Insert Date")
		Me.mnuSpreadsheetInsertTime = Item(Of BarButtonItem)("mnuSpreadsheetInsertTime", "Insert Time")
		Me.mnuSpreadsheetInsertLongDate = Item(Of BarButtonItem)("mnuSpreadsheetInsertLongDate", "Insert Long Date")
		Me.mnuSpreadsheetInsertLongDateAndTime = Item(Of BarButtonItem)("mnuSpreadsheetInsertLongDateAndTime", "Insert Long Date And Time")
		Me.btngroupSpreadsheetIndentOutdent = Item(Of BarButtonGroup)("btngroupSpreadsheetIndentOutdent", "Indent Outdent")
		Me.btngroupNotesFontColors = Item(Of BarButtonGroup)("btngroupNotesFontColors", "Font Colors")
		Me.btngroupNotesInsertTable = Item(Of BarButtonGroup)("btngroupNotesInsertTable", "Insert Table")
		Me.btnNotesFullScreen = Item(Of BarButtonItem)("btnNotesFullScreen", "Full Screen")
		Me.btnTaskStickyNote = Item(Of BarButton)("btnTaskStickyNote", "Task Sticky Note")
		Me.mnuStickyNoteCreate = Item(Of BarButtonItem)("mnuStickyNoteCreate", "Sticky Note Create")
		Me.mnuStickyNoteHideAll = Item(Of BarButtonItem)("mnuStickyNoteHideAll", "Sticky Note Hide All")
		Me.mnuStickyNoteUnhideAll = Item(Of BarButtonItem)("mnuStickyNoteUnhideAll", "Sticky Note Unhide All")
		Me.mnuStickyNoteMakeAllAlwaysOnTop = Item(Of BarButtonItem)("mnuStickyNoteMakeAllAlwaysOnTop", "Sticky Note Make All Always On Top")
		Me.mnuStickyNoteMakeAllNotAlwaysOnTop = Item(Of BarButtonItem)("mnuStickyNoteMakeAllNotAlwaysOnTop", "Sticky Note Make All Not Always On Top")
		Me.mnuStickyNoteCloseAll = Item(Of BarButtonItem)("mnuStickyNoteCloseAll", "Sticky Note Close All")
		Me.mnuStickyNoteClose = Item(Of BarButtonItem)("mnuStickyNoteClose", "Sticky Note Close")
		Me.barBtnStartCustomTimer = Item(Of BarButtonItem)("barBtnStartCustomTimer", "Start Custom Timer")
		Me.btnUpgradeToSubscription = Item(Of BarButtonItem)("btnUpgradeToSubscription", "Upgrade To Subscription")
		Me.btngroupHeaderUpgradeToSubscription = Item(Of BarButtonGroup)("btngroupHeaderUpgradeToSubscription", "Header Upgrade To Subscription")
		Me.lblSyncState = Item(Of BarStaticItem)("lblSyncState", "Not synchronized")
		Me.btngroupHeaderSyncState = Item(Of BarButtonGroup)("btngroupHeaderSyncState", "Header Sync State")
		Me.mnuNotesAdvancedPagesLayout = Item(Of BarButtonItem)("mnuNotesAdvancedPagesLayout", "Advanced Pages Layout")
		Me.cmbSpreadsheetChangeNumberFormat = Item(Of DevExpress.XtraSpreadsheet.UI.ChangeNumberFormatItem)("cmbSpreadsheetChangeNumberFormat", "Number Format")
		Me.btnSpreadsheetConditionalFormatting = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("btnSpreadsheetConditionalFormatting", "Conditional Formatting")
		Me.SpreadsheetCommandBarSubItem4 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("SpreadsheetCommandBarSubItem4", "Commands 4")
		Me.SpreadsheetCommandBarButtonItem69 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem69", "Command 69")
		Me.SpreadsheetCommandBarButtonItem70 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem70", "Command 70")
		Me.SpreadsheetCommandBarButtonItem71 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem71", "Command 71")
		Me.SpreadsheetCommandBarButtonItem72 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem72", "Command 72")
		Me.SpreadsheetCommandBarButtonItem73 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem73", "Command 73")
		Me.SpreadsheetCommandBarButtonItem74 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem74", "Command 74")
		Me.SpreadsheetCommandBarButtonItem75 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem75", "Command 75")
		Me.SpreadsheetCommandBarSubItem5 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("SpreadsheetCommandBarSubItem5", "Commands 5")
		Me.SpreadsheetCommandBarButtonItem76 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem76", "Command 76")
		Me.SpreadsheetCommandBarButtonItem77 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem77", "Command 77")
		Me.SpreadsheetCommandBarButtonItem78 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem78", "Command 78")
		Me.SpreadsheetCommandBarButtonItem79 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem79", "Command 79")
		Me.SpreadsheetCommandBarButtonItem80 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem80", "Command 80")
		Me.SpreadsheetCommandBarButtonItem81 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem81", "Command 81")
		Me.SpreadsheetCommandBarButtonGalleryDropDownItem1 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonGalleryDropDownItem)("SpreadsheetCommandBarButtonGalleryDropDownItem1", "Gallery 1")
		Me.SpreadsheetCommandBarButtonGalleryDropDownItem2 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonGalleryDropDownItem)("SpreadsheetCommandBarButtonGalleryDropDownItem2", "Gallery 2")
		Me.SpreadsheetCommandBarButtonGalleryDropDownItem3 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonGalleryDropDownItem)("SpreadsheetCommandBarButtonGalleryDropDownItem3", "Gallery 3")
		Me.SpreadsheetCommandBarSubItem6 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("SpreadsheetCommandBarSubItem6", "Commands 6")
		Me.SpreadsheetCommandBarButtonItem82 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem82", "Command 82")
		Me.SpreadsheetCommandBarButtonItem83 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem83", "Command 83")
		Me.SpreadsheetCommandBarButtonItem85 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem85", "Command 85")
		Me.btnSpreadsheetTableStyleGallery = Item(Of DevExpress.XtraSpreadsheet.UI.GalleryFormatAsTableItem)("btnSpreadsheetTableStyleGallery", "Table Styles")
		Me.btnBuy = Item(Of BarButton)("btnBuy", "Buy")
		Me.btnDownloadSTDLforDTDL = Item(Of BarButton)("btnDownloadSTDLforDTDL", "Download STDL")
		Me.btnSyncManageSync = Item(Of BarButtonItem)("btnSyncManageSync", "Manage Sync")
		Me.btnDebugExportPushPayload = Item(Of BarButtonItem)("btnDebugExportPushPayload", "Export Push Payload")
		Me.btnDebugSyncExportAll = Item(Of BarButtonItem)("btnDebugSyncExportAll", "Export All")
		Me.mnuEditTask = Item(Of BarButtonItem)("mnuEditTask", "Edit Task")
		Me.mnuNotesAdvancedSimpleLayout = Item(Of BarButtonItem)("mnuNotesAdvancedSimpleLayout", "Advanced Simple Layout")
		Me.mnuNotesAdvancedPagesLayoutWithRulers = Item(Of BarButtonItem)("mnuNotesAdvancedPagesLayoutWithRulers", "Advanced Pages Layout With Rulers")
		Me.btnSyncDisableAutoSync = Item(Of BarCheckItem)("btnSyncDisableAutoSync", "Disable Auto Sync")
		Me.btnSpreadsheetSortAZ = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("btnSpreadsheetSortAZ", "Sort A to Z")
		Me.btnSpreadsheetSortZA = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("btnSpreadsheetSortZA", "Sort Z to A")
		Me.SpreadsheetCommandBarButtonItem5 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem5", "Command 5")
		Me.SpreadsheetCommandBarButtonItem6 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem6", "Command 6")
		Me.SpreadsheetCommandBarSubItem2 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("SpreadsheetCommandBarSubItem2", "Commands 2")
		Me.SpreadsheetCommandBarSubItem3 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("SpreadsheetCommandBarSubItem3", "Commands 3")
		Me.SpreadsheetCommandBarCheckItem1 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("SpreadsheetCommandBarCheckItem1", "Option 1")
		Me.SpreadsheetCommandBarCheckItem2 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("SpreadsheetCommandBarCheckItem2", "Option 2")
		Me.SpreadsheetCommandBarCheckItem3 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("SpreadsheetCommandBarCheckItem3", "Option 3")
		Me.SpreadsheetCommandBarSubItem8 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("SpreadsheetCommandBarSubItem8", "Commands 8")
		Me.SpreadsheetCommandBarCheckItem4 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("SpreadsheetCommandBarCheckItem4", "Option 4")
		Me.SpreadsheetCommandBarCheckItem7 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("SpreadsheetCommandBarCheckItem7", "Option 7")
		Me.PageSetupPaperKindItem1 = Item(Of DevExpress.XtraSpreadsheet.UI.PageSetupPaperKindItem)("PageSetupPaperKindItem1", "Paper Size")
		Me.SpreadsheetCommandBarButtonItem62 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem62", "Command 62")
		Me.SpreadsheetCommandBarButtonItem63 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem63", "Command 63")
		Me.SpreadsheetCommandBarButtonItem65 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem65", "Command 65")
		Me.SpreadsheetCommandBarButtonItem66 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem66", "Command 66")
		Me.SpreadsheetCommandBarButtonItem32 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem32", "Command 32")
		Me.SpreadsheetCommandBarButtonItem33 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem33", "Command 33")
		Me.SpreadsheetCommandBarButtonItem59 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem59", "Command 59")
		Me.SpreadsheetCommandBarButtonItem61 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem61", "Command 61")
		Me.bntSpreadsheetClear = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("bntSpreadsheetClear", "Clear")
		Me.SpreadsheetCommandBarButtonItem87 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem87", "Command 87")
		Me.SpreadsheetCommandBarButtonItem31 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem31", "Command 31")
		Me.SpreadsheetCommandBarButtonItem67 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem67", "Command 67")
		Me.SpreadsheetCommandBarButtonItem68 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem68", "Command 68")
		Me.btnDebugDeleteAllStorages = Item(Of BarButtonItem)("btnDebugDeleteAllStorages", "Delete All Storages")
		Me.btnSyncWebApp = Item(Of BarButtonItem)("btnSyncWebApp", "Web App")
		Me.BarButtonGroup1 = Item(Of BarButtonGroup)("BarButtonGroup1", "Bar Button Group 1")
		Me.BarButtonGroup2 = Item(Of BarButtonGroup)("BarButtonGroup2", "Bar Button Group 2")
		Me.btnSpreadsheetFind = Item(Of BarButtonItem)("btnSpreadsheetFind", "Find")
		Me.btnSpreadsheetReplace = Item(Of BarButtonItem)("btnSpreadsheetReplace", "Replace")
		Me.BarButtonItem1 = Item(Of BarButtonItem)("BarButtonItem1", "Go To")
		Me.btnResourceMetaProductivity = Item(Of BarButtonItem)("btnResourceMetaProductivity", "Meta Productivity")
		Me.btnSyncIOSApp = Item(Of BarButtonItem)("btnSyncIOSApp", "iOS App")
		Me.btnSyncAndroidApp = Item(Of BarButtonItem)("btnSyncAndroidApp", "Android App")
		Me.barBtnOpenCloudDatabase = Item(Of BarButtonItem)("barBtnOpenCloudDatabase", "Open Cloud Database")
		Me.btnAddTask = Item(Of BarButton)("btnAddTask", "Add Task")
		Me.btnEditTask = Item(Of BarButton)("btnEditTask", "Edit Task")
		Me.btnSkinBlue = Item(Of BarButton)("btnSkinBlue", "Skin Blue")
		Me.btnSkinBlack = Item(Of BarButton)("btnSkinBlack", "Skin Black")
		Me.btnSkinLight = Item(Of BarButton)("btnSkinLight", "Skin Light")
		Me.btnSkinMetroWhite = Item(Of BarButton)("btnSkinMetroWhite", "Skin Metro White")
		Me.btnSkinMetroLightGray = Item(Of BarButton)("btnSkinMetroLightGray", "Skin Metro Light Gray")
		Me.btnMoveTaskRight = Item(Of BarButton)("btnMoveTaskRight", "Move Task Right")
		Me.btnMoveTaskDown = Item(Of BarButton)("btnMoveTaskDown", "Move Task Down")
		Me.btnFindTask = Item(Of BarButton)("btnFindTask", "Find Task")
		Me.btnViewMode = Item(Of BarButton)("btnViewMode", "View Mode")
		Me.btnCut = Item(Of BarButton)("btnCut", "Cut")
		Me.btnUndo = Item(Of BarButton)("btnUndo", "Undo")
		Me.btnAddSubToDoList = Item(Of BarButton)("btnAddSubToDoList", "Add Sub To-Do List")
		Me.btnAddMemo = Item(Of BarButton)("btnAddMemo", "Add Memo")
		Me.btnMoveTreeItemLeft = Item(Of BarButton)("btnMoveTreeItemLeft", "Move Tree Item Left")
		Me.btnTreeExpandAll = Item(Of BarButton)("btnTreeExpandAll", "Tree Expand All")
		Me.btnShowInfoPanel = Item(Of BarButton)("btnShowInfoPanel", "Show Info Panel")
		Me.btnShowAttachments = Item(Of BarButton)("btnShowAttachments", "Show Attachments")
		Me.btnAlwaysOnTop = Item(Of BarButton)("btnAlwaysOnTop", "Always On Top")
		Me.btnSyncInviteUser = Item(Of BarButton)("btnSyncInviteUser", "Invite User")
		Me.mnuSelectAllTasks = Item(Of BarButton)("mnuSelectAllTasks", "Select All Tasks")
		Me._notesExportButton = Item(Of BarButton)("_notesExportButton", "Export")
		Me._notesFindButton = Item(Of BarButton)("_notesFindButton", "Find")
		Me._notesAlignJustifyButton = Item(Of BarButton)("_notesAlignJustifyButton", "Align Justify")
		Me.btnNotesReplace = Item(Of BarButton)("btnNotesReplace", "Replace")
		Me.btnAttachmentOpen = Item(Of BarButton)("btnAttachmentOpen", "Attachment Open")
		Me._notesImportRibbonButton = Item(Of BarButton)("_notesImportRibbonButton", "Import")
		Me._notesPrintRibbonButton = Item(Of BarButton)("_notesPrintRibbonButton", "Print")
		Me._notesInsertSymbolButton = Item(Of BarButton)("_notesInsertSymbolButton", "Insert Symbol")
		Me._notesAdvancedButton = Item(Of BarButton)("_notesAdvancedButton", "Advanced")
		Me._tableBorderLineStyleItem = Item(Of DevExpress.XtraRichEdit.UI.ChangeTableBorderLineStyleItem)("_tableBorderLineStyleItem", "Table Border Line Style")
		Me._tableBorderLineWeightItem = Item(Of DevExpress.XtraRichEdit.UI.ChangeTableBorderLineWeightItem)("_tableBorderLineWeightItem", "Table Border Line Weight")
		Me._tableBorderColorItem = Item(Of DevExpress.XtraRichEdit.UI.ChangeTableBorderColorItem)("_tableBorderColorItem", "Table Border Color")
		Me._tableBordersItem = Item(Of DevExpress.XtraRichEdit.UI.ChangeTableBordersItem)("_tableBordersItem", "Table Borders")
		Me._tableBottomBorderItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomBorderItem)("_tableBottomBorderItem", "Table Bottom Border")
		Me._tableTopBorderItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsTopBorderItem)("_tableTopBorderItem", "Table Top Border")
		Me._tableLeftBorderItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsLeftBorderItem)("_tableLeftBorderItem", "Table Left Border")
		Me._tableRightBorderItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsRightBorderItem)("_tableRightBorderItem", "Table Right Border")
		Me._resetTableAllBordersItem = Item(Of DevExpress.XtraRichEdit.UI.ResetTableCellsAllBordersItem)("_resetTableAllBordersItem", "Reset Table All Borders")
		Me._toggleTableAllBordersItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsAllBordersItem)("_toggleTableAllBordersItem", "Toggle Table All Borders")
		Me._toggleTableOutsideBorderItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsOutsideBorderItem)("_toggleTableOutsideBorderItem", "Toggle Table Outside Border")
		Me._toggleTableInsideBorderItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideBorderItem)("_toggleTableInsideBorderItem", "Toggle Table Inside Border")
		Me._toggleTableInsideHorizontalBorderItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideHorizontalBorderItem)("_toggleTableInsideHorizontalBorderItem", "Toggle Table Inside Horizontal Border")
		Me._toggleTableInsideVerticalBorderItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideVerticalBorderItem)("_toggleTableInsideVerticalBorderItem", "Toggle Table Inside Vertical Border")
		Me._toggleTableGridLinesItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleShowTableGridLinesItem)("_toggleTableGridLinesItem", "Toggle Table Grid Lines")
		Me._tableCellsShadingItem = Item(Of DevExpress.XtraRichEdit.UI.ChangeTableCellsShadingItem)("_tableCellsShadingItem", "Table Cells Shading")
		Me._selectTableElementsItem = Item(Of DevExpress.XtraRichEdit.UI.SelectTableElementsItem)("_selectTableElementsItem", "Select Table Elements")
		Me._selectTableCellItem = Item(Of DevExpress.XtraRichEdit.UI.SelectTableCellItem)("_selectTableCellItem", "Select Table Cell")
		Me._selectTableColumnItem = Item(Of DevExpress.XtraRichEdit.UI.SelectTableColumnItem)("_selectTableColumnItem", "Select Table Column")
		Me._selectTableRowItem = Item(Of DevExpress.XtraRichEdit.UI.SelectTableRowItem)("_selectTableRowItem", "Select Table Row")
		Me._selectTableItem = Item(Of DevExpress.XtraRichEdit.UI.SelectTableItem)("_selectTableItem", "Select Table")
		Me._tablePropertiesItem = Item(Of DevExpress.XtraRichEdit.UI.ShowTablePropertiesFormItem)("_tablePropertiesItem", "Table Properties")
		Me._deleteTableElementsItem = Item(Of DevExpress.XtraRichEdit.UI.DeleteTableElementsItem)("_deleteTableElementsItem", "Delete Table Elements")
		Me._deleteTableCellsFormItem = Item(Of DevExpress.XtraRichEdit.UI.ShowDeleteTableCellsFormItem)("_deleteTableCellsFormItem", "Delete Table Cells Form")
		Me._deleteTableColumnsItem = Item(Of DevExpress.XtraRichEdit.UI.DeleteTableColumnsItem)("_deleteTableColumnsItem", "Delete Table Columns")
		Me._deleteTableRowsItem = Item(Of DevExpress.XtraRichEdit.UI.DeleteTableRowsItem)("_deleteTableRowsItem", "Delete Table Rows")
		Me._deleteTableItem = Item(Of DevExpress.XtraRichEdit.UI.DeleteTableItem)("_deleteTableItem", "Delete Table")
		Me._insertTableRowAboveItem = Item(Of DevExpress.XtraRichEdit.UI.InsertTableRowAboveItem)("_insertTableRowAboveItem", "Insert Table Row Above")
		Me._insertTableRowBelowItem = Item(Of DevExpress.XtraRichEdit.UI.InsertTableRowBelowItem)("_insertTableRowBelowItem", "Insert Table Row Below")
		Me._insertTableColumnLeftItem = Item(Of DevExpress.XtraRichEdit.UI.InsertTableColumnToLeftItem)("_insertTableColumnLeftItem", "Insert Table Column Left")
		Me._insertTableColumnRightItem = Item(Of DevExpress.XtraRichEdit.UI.InsertTableColumnToRightItem)("_insertTableColumnRightItem", "Insert Table Column Right")
		Me._mergeTableCellsItem = Item(Of DevExpress.XtraRichEdit.UI.MergeTableCellsItem)("_mergeTableCellsItem", "Merge Table Cells")
		Me._splitTableCellsForm = Item(Of DevExpress.XtraRichEdit.UI.ShowSplitTableCellsForm)("_splitTableCellsForm", "Split Table Cells Form")
		Me._splitTableItem = Item(Of DevExpress.XtraRichEdit.UI.SplitTableItem)("_splitTableItem", "Split Table")
		Me._tableAutoFitButton = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableAutoFitItem)("_tableAutoFitButton", "Table Auto Fit")
		Me._tableAutoFitContentsItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableAutoFitContentsItem)("_tableAutoFitContentsItem", "Table Auto Fit Contents")
		Me._tableAutoFitWindowItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableAutoFitWindowItem)("_tableAutoFitWindowItem", "Table Auto Fit Window")
		Me._tableFixedColumnWidthItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableFixedColumnWidthItem)("_tableFixedColumnWidthItem", "Table Fixed Column Width")
		Me._tableCellAlignTopLeftItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsTopLeftAlignmentItem)("_tableCellAlignTopLeftItem", "Table Cell Align Top Left")
		Me._tableCellAlignMiddleLeftItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleLeftAlignmentItem)("_tableCellAlignMiddleLeftItem", "Table Cell Align Middle Left")
		Me._tableCellAlignBottomLeftItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomLeftAlignmentItem)("_tableCellAlignBottomLeftItem", "Table Cell Align Bottom Left")
		Me._tableCellAlignTopCenterItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsTopCenterAlignmentItem)("_tableCellAlignTopCenterItem", "Table Cell Align Top Center")
		Me._tableCellAlignMiddleCenterItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleCenterAlignmentItem)("_tableCellAlignMiddleCenterItem", "Table Cell Align Middle Center")
		Me._tableCellAlignBottomCenterItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomCenterAlignmentItem)("_tableCellAlignBottomCenterItem", "Table Cell Align Bottom Center")
		Me.btnNotesTableCellAlignTopRight = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsTopRightAlignmentItem)("btnNotesTableCellAlignTopRight", "Table Cell Align Top Right")
		Me._tableCellAlignMiddleRightItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleRightAlignmentItem)("_tableCellAlignMiddleRightItem", "Table Cell Align Middle Right")
		Me._tableCellAlignBottomRightItem = Item(Of DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomRightAlignmentItem)("_tableCellAlignBottomRightItem", "Table Cell Align Bottom Right")
		Me.btnNotesTableCellMargins = Item(Of DevExpress.XtraRichEdit.UI.ShowTableOptionsFormItem)("btnNotesTableCellMargins", "Table Cell Margins")
		Me.btnNotesInsertTable = Item(Of DevExpress.XtraRichEdit.UI.InsertTableItem)("btnNotesInsertTable", "Insert Table")
		Me.mnuNotesInsertImageInline = Item(Of BarButton)("mnuNotesInsertImageInline", "Insert Image Inline")
		Me._insertImageFloatingButton = Item(Of BarButton)("_insertImageFloatingButton", "Insert Image Floating")
		Me.btngroupHeaderTrialControls = Item(Of BarButtonGroup)("btngroupHeaderTrialControls", "Header Trial Controls")
		Me._headerBuyButton = Item(Of BarButton)("_headerBuyButton", "Buy")
		Me._trialInfoItem = Item(Of BarStaticItem)("_trialInfoItem", "Trial")
		Me.mnuPrintOrExport = Item(Of BarButton)("mnuPrintOrExport", "Print or Export...")
		Me.btnAddAttachmentFileEmbedded = Item(Of BarButtonItem)("btnAddAttachmentFileEmbedded", "Add Attachment File Embedded")
		Me.btnAddAttachmentHyperlink = Item(Of BarButtonItem)("btnAddAttachmentHyperlink", "Add Attachment Hyperlink")
		Me.btnSpreadsheetCut = Item(Of BarButton)("btnSpreadsheetCut", "Cut")
		Me.btngroupSpreadsheetFontNameAndSize = Item(Of BarButtonGroup)("btngroupSpreadsheetFontNameAndSize", "Font Name And Size")
		Me.cmbSpreadsheetFontName = Item(Of DevExpress.XtraSpreadsheet.UI.ChangeFontNameItem)("cmbSpreadsheetFontName", "Font")
		Me.cmbSpreadsheetFontSize = Item(Of DevExpress.XtraSpreadsheet.UI.ChangeFontSizeItem)("cmbSpreadsheetFontSize", "Font Size")
		Me.btnSpreadsheetBold = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("btnSpreadsheetBold", "Bold")
		Me.btnSpreadsheetStrikethrough = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("btnSpreadsheetStrikethrough", "Strikethrough")
		Me.btngroupSpreadsheetBorders = Item(Of BarButtonGroup)("btngroupSpreadsheetBorders", "Borders")
		Me.SpreadsheetCommandBarButtonItem9 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem9", "Command 9")
		Me.SpreadsheetCommandBarButtonItem10 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem10", "Command 10")
		Me.SpreadsheetCommandBarButtonItem15 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("SpreadsheetCommandBarButtonItem15", "Command 15")
		Me.btngroupSpreadsheetParagraphAlignmentHorizontal = Item(Of BarButtonGroup)("btngroupSpreadsheetParagraphAlignmentHorizontal", "Alignment Horizontal")
		Me.uiActionViewGrid = Item(Of BarButtonItem)("uiActionViewGrid", "View Grid")
		Me.uiActionViewDay = Item(Of BarButtonItem)("uiActionViewDay", "View Day")
		Me.uiActionViewWorkWeek = Item(Of BarButtonItem)("uiActionViewWorkWeek", "View Work Week")
		Me.uiActionViewWeek = Item(Of BarButtonItem)("uiActionViewWeek", "View Week")
		Me.uiActionViewMonth = Item(Of BarButtonItem)("uiActionViewMonth", "View Month")
		Me.uiActionViewTimeline = Item(Of BarButtonItem)("uiActionViewTimeline", "View Timeline")
		Me.uiActionGoToToday = Item(Of BarButtonItem)("uiActionGoToToday", "Go To Today")
		Me.uiActionZoomIn = Item(Of BarButtonItem)("uiActionZoomIn", "Zoom In")
		Me.uiActionZoomOut = Item(Of BarButtonItem)("uiActionZoomOut", "Zoom Out")
		Me.uiActionBackward = Item(Of BarButtonItem)("uiActionBackward", "Backward")
		Me.uiActionForward = Item(Of BarButtonItem)("uiActionForward", "Forward")
		Me.btnEnableScheduler = Item(Of BarButtonItem)("btnEnableScheduler", "Enable Scheduler")
		Me.uiActionCloseScheduler = Item(Of BarButtonItem)("uiActionCloseScheduler", "Close Scheduler")
		Me.uiActionGroupByAssignee = Item(Of BarButtonItem)("uiActionGroupByAssignee", "Group By Assignee")
		Me.uiActionShowWorkTimeOnly = Item(Of BarButtonItem)("uiActionShowWorkTimeOnly", "Show Work Time Only")
		Me.uiActionCompressWeekend = Item(Of BarButtonItem)("uiActionCompressWeekend", "Compress Weekend")
		Me.uiActionViewAgenda = Item(Of BarButtonItem)("uiActionViewAgenda", "View Agenda")
		Me.btnAttachmentsRename = Item(Of BarButton)("btnAttachmentsRename", "Rename")
		Me.btnAttachmentsSaveAs = Item(Of BarButton)("btnAttachmentsSaveAs", "Save As")
		Me.btnAttachmentsOpenLocation = Item(Of BarButton)("btnAttachmentsOpenLocation", "Open Location")
		Me.btnAttachmentsCut = Item(Of BarButton)("btnAttachmentsCut", "Cut")
		Me.btnAttachmentsCopy = Item(Of BarButton)("btnAttachmentsCopy", "Copy")
		Me.btnAttachmentsDelete = Item(Of BarButton)("btnAttachmentsDelete", "Delete")
		Me.btnAttachmentsViewIcons = Item(Of BarButton)("btnAttachmentsViewIcons", "View Icons")
		Me.btnAttachmentsViewDetails = Item(Of BarButton)("btnAttachmentsViewDetails", "View Details")
		Me.btnAttachmentsMakeEmbedded = Item(Of BarButton)("btnAttachmentsMakeEmbedded", "Make Embedded")
		Me.btnNotesSpellcheck = Item(Of BarButton)("btnNotesSpellcheck", "Spellcheck")
		Me.btnOptions = Item(Of BarButton)("btnOptions", "Options")
		Me.btnPrintOrExport = Item(Of BarButton)("btnPrintOrExport", "Print or Export")
		Me.mnuPrintOrExportSelectedTasks = Item(Of BarButton)("mnuPrintOrExportSelectedTasks", "Print or Export Selected Tasks...")
#End Region

#Region " Repository items and galleries "
		Me.RepositoryItemFontEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemFontEdit()
		Me.RepositoryItemRichEditFontSizeEdit1 = New DevExpress.XtraRichEdit.Design.RepositoryItemRichEditFontSizeEdit()
		Me.RepositoryItemPopupGalleryEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPopupGalleryEdit()
		Me._borderLineStyleRepository = New DevExpress.XtraRichEdit.Forms.Design.RepositoryItemBorderLineStyle()
		Me._borderLineWeightRepository = New DevExpress.XtraRichEdit.Forms.Design.RepositoryItemBorderLineWeight()
		Me.RepositoryItemFontEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemFontEdit()
		Me.RepositoryItemSpreadsheetFontSizeEdit1 = New DevExpress.XtraSpreadsheet.Design.RepositoryItemSpreadsheetFontSizeEdit()
		Me.SpreadsheetCommandGalleryItem85 = New DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandGalleryItem() With {.Caption = "Gallery 85"}
		Me.cmbNotesChangeFontName.Edit = Me.RepositoryItemFontEdit1
		Me.cmbNotesChangeFontSize.Edit = Me.RepositoryItemRichEditFontSizeEdit1
		Me.cmbSpreadsheetFontName.Edit = Me.RepositoryItemFontEdit2
		Me.cmbSpreadsheetFontSize.Edit = Me.RepositoryItemSpreadsheetFontSizeEdit1
		Me.cmbSpreadsheetChangeNumberFormat.Edit = Me.RepositoryItemPopupGalleryEdit1
		Me._tableBorderLineStyleItem.Edit = Me._borderLineStyleRepository
		Me._tableBorderLineWeightItem.Edit = Me._borderLineWeightRepository
#End Region

#Region " Popup menus, sub-menus and button groups "
		Me.cmenuSystray = Menu(Of PopupMenu)("cmenuSystray")
		Me.popupNotesBarInsert = Menu(Of PopupMenu)("popupNotesBarInsert")
		Me.popupNotesBarSpellCheck = Menu(Of PopupMenu)("popupNotesBarSpellCheck")
		Me.PopupMenuAddMultipleTasks = Menu(Of PopupMenu)("PopupMenuAddMultipleTasks")
		Me.PopupMenuSelectTasks = Menu(Of PopupMenu)("PopupMenuSelectTasks")
		Me.PopupMenuTimer = Menu(Of PopupMenu)("PopupMenuTimer")
		Me.PopupMenuFile = Menu(Of PopupMenu)("PopupMenuFile")
		Me.PopupMenuView = Menu(Of PopupMenu)("PopupMenuView")
		Me.PopupMenuFilter = Menu(Of PopupMenu)("PopupMenuFilter")
		Me.popupNotesBarBackColor = Menu(Of PopupMenu)("popupNotesBarBackColor")
		Me.PopupMenuAttachmentsShowingMode = Menu(Of PopupMenu)("PopupMenuAttachmentsShowingMode")
		Me.GalleryDropDown1 = Menu(Of GalleryDropDown)("GalleryDropDown1")
		Me.popupSpreadsheetPrint = Menu(Of PopupMenu)("popupSpreadsheetPrint")
		Me.popupSpreadsheetInsertDateTime = Menu(Of PopupMenu)("popupSpreadsheetInsertDateTime")
		Me.PopupMenuStickyNote = Menu(Of PopupMenu)("PopupMenuStickyNote")
		Me.CommandBarGalleryDropDown1 = Menu(Of DevExpress.XtraBars.Commands.CommandBarGalleryDropDown)("CommandBarGalleryDropDown1")
		Me.CommandBarGalleryDropDown2 = Menu(Of DevExpress.XtraBars.Commands.CommandBarGalleryDropDown)("CommandBarGalleryDropDown2")
		Me.CommandBarGalleryDropDown3 = Menu(Of DevExpress.XtraBars.Commands.CommandBarGalleryDropDown)("CommandBarGalleryDropDown3")
		Me.CommandBarGalleryDropDown4 = Menu(Of DevExpress.XtraBars.Commands.CommandBarGalleryDropDown)("CommandBarGalleryDropDown4")
		Me.PopupMenuBatchEdit = Menu(Of PopupMenu)("PopupMenuBatchEdit")
		Me._notesImportPopupMenu = Menu(Of PopupMenu)("_notesImportPopupMenu")
		Me._notesAdvancedPopupMenu = Menu(Of PopupMenu)("_notesAdvancedPopupMenu")
		Me._notesPrintPopupMenu = Menu(Of PopupMenu)("_notesPrintPopupMenu")
		Me._notesInsertImagePopupMenu = Menu(Of PopupMenu)("_notesInsertImagePopupMenu")
		Me.PopupMenuPrint = Menu(Of PopupMenu)("PopupMenuPrint")
		Me.NotesMiniToolbar = New RibbonMiniToolbar(Me.components)
		Links(Me.PopupMenuFile, Me.barMnuNewDatabase, Me.barMnuOpenDatabase, Me.barBtnCopyDatabase, Me.barBtnMoveDatabase, Me.barBtnDeployToUsb,
			Me.barBtnDatabaseInfo, Nothing, Me.barBtnPrintOrExport, Me.barBtnImportWizard, Me.barMnuAdvanced, Nothing, Me.mnuOptions,
			Me.barBtnUpgradeToStdlInFileMenu, Nothing, Me.barBtnHideToTray, Me.barBtnExit)
		Links(Me.barMnuNewDatabase, Me.barBtnNewDatabase)
		Links(Me.barMnuOpenDatabase, Me.barBtnOpenDatabase, Me.barBtnOpenCloudDatabase)
		Links(Me.barMnuAdvanced, Me.barBtnExportTree, Me.barBtnExportToStdlOnline, Nothing, Me.barBtnImportSwiftToDoListLite, Me.barBtnImportTreeNotes,
			Me.barBtnImportPowerToDoList, Me.barBtnImportDailyToDoList, Me.barBtnImportTaskCoach, Nothing, Me.barChkEnableBeta)
		Links(Me.PopupMenuAddMultipleTasks, Me.mnuAddMultipleTasks, Me.mnuAddMultipleSubtasks)
		Links(Me.PopupMenuBatchEdit, Me.mnuEditTask, Nothing, Me.barMnuMultiPriority, Me.barBtnMultiDueDate, Me.barBtnMultiStartDate,
			Me.barBtnMultiCompletionDate, Me.barBtnMultiHideUntil, Me.barMnuMultiType, Me.barMnuMultiAssignedTo, Me.barMnuMultiContext, Me.barMnuMultiStatus,
			Me.barBtnMultiTimeEstimate, Me.barBtnMultiTimeSpent, Me.barMnuMultiPercent, Nothing, Me.barBtnMultiDisableRecurrence,
			Me.barBtnMultiDisableReminders)
		Links(Me.barMnuMultiPriority, Me.barBtnMultiPriorityIncrease, Me.barBtnMultiPriorityDecrease, Nothing, Me.barBtnMultiPriorityNew)
		Links(Me.barMnuMultiType, Me.barBtnMultiTypeEmpty, Nothing, Me.barBtnMultiTypeNew)
		Links(Me.barMnuMultiAssignedTo, Me.barBtnMultiAssigneeSet, Nothing, Me.barBtnMultiContactNew)
		Links(Me.barMnuMultiContext, Me.barBtnMultiContextEmpty, Nothing, Me.barBtnMultiContextNew)
		Links(Me.barMnuMultiStatus, Me.barBtnMultiStatusNew)
		Links(Me.barMnuMultiPercent, Me.barBtnMultiPercent0, Me.barBtnMultiPercent10, Me.barBtnMultiPercent20, Me.barBtnMultiPercent30,
			Me.barBtnMultiPercent40, Me.barBtnMultiPercent50, Me.barBtnMultiPercent60, Me.barBtnMultiPercent70, Me.barBtnMultiPercent80,
			Me.barBtnMultiPercent90, Me.barBtnMultiPercent100, Nothing, Me.barBtnMultiPercentOther)
		Links(Me.PopupMenuStickyNote, Me.mnuStickyNoteCreate, Me.mnuStickyNoteClose, Nothing, Me.mnuStickyNoteHideAll, Me.mnuStickyNoteUnhideAll, Nothing,
			Me.mnuStickyNoteMakeAllAlwaysOnTop, Me.mnuStickyNoteMakeAllNotAlwaysOnTop, Nothing, Me.mnuStickyNoteCloseAll)
		Links(Me.PopupMenuTimer, Me.barBtnTimeTracker, Nothing, Me.barBtnStartTimeTracker5Minutes, Me.barBtnStartTimeTracker10Minutes,
			Me.barBtnStartTimeTracker15Minutes, Me.barBtnStartTimeTracker20Minutes, Me.barBtnStartTimeTracker30Minutes, Me.barBtnStartTimeTracker40Minutes,
			Me.barBtnStartTimeTracker45Minutes, Me.barBtnStartTimeTracker50Minutes, Me.barBtnStartTimeTracker60Minutes, Me.barBtnStartTimeTracker90Minutes,
			Nothing, Me.barBtnStartCustomTimer)
		Links(Me.PopupMenuSelectTasks, Me.mnuSelectAllTasks, Me.mnuSelectAllDoneTasks, Me.mnuSelectAllUndoneTasks, Nothing, Me.mnuInvertSelection,
			Me.mnuClearSelection)
		Links(Me.PopupMenuView, Me.barBtnToolViewSelectedList, Me.barBtnToolViewSelectedAndSublists, Me.barBtnToolViewAllLists)
		Links(Me.PopupMenuFilter, Me.barBtnToolFilterManage, Me.barChkFilterSubtasks)
		Links(Me.PopupMenuPrint, Me.mnuPrintOrExport, Me.mnuPrintOrExportSelectedTasks)
		Links(Me.PopupMenuAttachmentsShowingMode, Me.mnuAttachmentsPanelAlwaysShow, Me.mnuAttachmentsPanelHideIfEmpty, Me.mnuAttachmentsPanelAlwaysHide)
		Links(Me.cmenuSystray, Me.systrayMenuShow, Nothing, Me.systrayMenuAdd, Me.systrayMenuAddMulti, Nothing, Me.systrayMenuOptions, Me.systrayMenuHelp,
			Me.systrayMenuAbout, Nothing, Me.systrayMenuExit)
		Links(Me.popupNotesBarInsert, Me.notesBarInsertDateTime, Me.notesBarInsertDate, Me.notesBarInsertTime, Nothing, Me.notesBarInsertLongDate,
			Me.notesBarInsertLongDateTime)
		Links(Me.popupNotesBarSpellCheck, Me.notesBarSpellCheck, Nothing, Me.notesBarAutoSpellCheck, Nothing, Me.notesBarLanguageMenu)
		Links(Me.notesBarLanguageMenu, Me.notesBarLanguageDownload, Nothing, Me.notesBarLanguageEnglish)
		Links(Me.popupNotesBarBackColor, Me.notesBarFontColor, Me.notesBarFontBackColor, Me.notesBarHighlight)
		Links(Me._notesImportPopupMenu, Me.notesBarImport, Me.notesBarImportAppend)
		Links(Me._notesPrintPopupMenu, Me.notesBarPrint, Me.notesBarPrintPreview)
		Links(Me._notesAdvancedPopupMenu, Me.notesBarFormatRemoveSelection, Me.notesBarFormatRemove, Me.notesBarClear, Nothing,
			Me.mnuNotesAdvancedSimpleLayout, Me.mnuNotesAdvancedPagesLayout, Me.mnuNotesAdvancedPagesLayoutWithRulers)
		Links(Me._notesInsertImagePopupMenu, Me.mnuNotesInsertImageInline, Me._insertImageFloatingButton)
		Links(Me.btngroupNotesFontNameAndSize, Me.cmbNotesChangeFontName, Me.cmbNotesChangeFontSize, Me.btnNotesIncreaseFontSize,
			Me.btnNotesDecreaseFontSize)
		Links(Me.btngroupNotesFontStyles, Me.btnNotesBold, Me.btnNotesItalic, Me.btnNotesUnderline, Me.btnNotesStrikeThrough)
		Links(Me.btngroupNotesFontColors, Me.btnNotesForeColor, Me.btnNotesBackColor)
		Links(Me.btngroupNotesLists, Me.btnNotesList, Me.btnNotesNumberedList, Me.btnNotesMultiLevelList)
		Links(Me.btngroupNotesParagraphAlignment, Me.btnNotesParagraphAlignLeft, Me.btnNotesParagraphAlignCenter, Me.btnNotesParagraphAlignRight,
			Me._notesAlignJustifyButton)
		Links(Me.btngroupNotesParagraphIndentOutdent, Me.btnNotesParagraphOutdent, Me.btnNotesParagraphIndent)
		Links(Me.btngroupNotesInsertTable, Me.btnNotesInsertTable)
		Links(Me.BarButtonGroup1, Me.btnNotesBold, Me.btnNotesItalic, Me.btnNotesUnderline)
		Links(Me.BarButtonGroup2, Me.btnNotesList, Me.btnNotesNumberedList)
		Links(Me.NotesMiniToolbar, Me.BarButtonGroup1, Me.BarButtonGroup2)
		Links(Me._selectTableElementsItem, Me._selectTableCellItem, Me._selectTableColumnItem, Me._selectTableRowItem, Me._selectTableItem)
		Links(Me._deleteTableElementsItem, Me._deleteTableCellsFormItem, Me._deleteTableColumnsItem, Me._deleteTableRowsItem, Me._deleteTableItem)
		Links(Me._tableBordersItem, Me._tableBottomBorderItem, Me._tableTopBorderItem, Me._tableLeftBorderItem, Me._tableRightBorderItem, Nothing,
			Me._resetTableAllBordersItem, Me._toggleTableAllBordersItem, Me._toggleTableOutsideBorderItem, Me._toggleTableInsideBorderItem,
			Me._toggleTableInsideHorizontalBorderItem, Me._toggleTableInsideVerticalBorderItem)
		Links(Me.btngroupHeaderTrialControls, Me._trialInfoItem, Me._headerBuyButton)
		Links(Me.btngroupHeaderUpgradeToSubscription, Me.btnUpgradeToSubscription)
		Links(Me.btngroupHeaderSyncState, Me.lblSyncState)
		Links(Me.popupSpreadsheetPrint, Me.mnuSpreadsheetPrint, Me.mnuSpreadsheetPrintPreview, Me.mnuSpreadsheetQuickPrint)
		Links(Me.popupSpreadsheetInsertDateTime, Me.mnuSpreadsheetInsertDateAndTime, Me.mnuSpreadsheetInsertDate, Me.mnuSpreadsheetInsertTime, Nothing,
			Me.mnuSpreadsheetInsertLongDate, Me.mnuSpreadsheetInsertLongDateAndTime)
		Links(Me.btngroupSpreadsheetFontNameAndSize, Me.cmbSpreadsheetFontName, Me.cmbSpreadsheetFontSize, Me.btnSpreadsheetIncreaseFontSize,
			Me.btnSpreadsheetDecreaseFontSize)
		Links(Me.btngroupSpreadsheetFontStyles, Me.btnSpreadsheetBold, Me.btnSpreadsheetItalic, Me.btnSpreadsheetUnderline, Me.btnSpreadsheetStrikethrough)
		Links(Me.btngroupSpreadsheetBorders, Me.SpreadsheetCommandBarSubItem1)
		Links(Me.SpreadsheetCommandBarSubItem1, Me.SpreadsheetCommandBarButtonItem7, Me.SpreadsheetCommandBarButtonItem8,
			Me.SpreadsheetCommandBarButtonItem9, Me.SpreadsheetCommandBarButtonItem10, Nothing, Me.SpreadsheetCommandBarButtonItem11,
			Me.SpreadsheetCommandBarButtonItem12, Me.SpreadsheetCommandBarButtonItem13, Me.SpreadsheetCommandBarButtonItem14, Nothing,
			Me.SpreadsheetCommandBarButtonItem15, Me.SpreadsheetCommandBarButtonItem16, Me.SpreadsheetCommandBarButtonItem17,
			Me.SpreadsheetCommandBarButtonItem18, Me.SpreadsheetCommandBarButtonItem19, Nothing, Me.ChangeBorderLineColorItem1, Me.ChangeBorderLineStyleItem1)
		Links(Me.btngroupSpreadsheetColors, Me.btnSpreadsheetChangeCellFillColor, Me.btnSpreadsheetChangeFontColorItem)
		Links(Me.btngroupSpreadsheetParagraphAlignmentVertical, Me.btnSpreadsheetAlignTop, Me.btnSpreadsheetAlignMiddle, Me.btnSpreadsheetAlignBottom)
		Links(Me.btngroupSpreadsheetParagraphAlignmentHorizontal, Me.btnSpreadsheetAlignLeft, Me.btnSpreadsheetAlignCenter, Me.btnSpreadsheetAlignRight)
		Links(Me.btngroupSpreadsheetIndentOutdent, Me.btnSpreadsheetDecreaseIndent, Me.btnSpreadsheetIncreaseIndent)
		Links(Me.btnSpreadSheetMergeCellsDropdown, Me.SpreadsheetCommandBarCheckItem12, Me.SpreadsheetCommandBarButtonItem22,
			Me.SpreadsheetCommandBarButtonItem23, Me.SpreadsheetCommandBarButtonItem24)
		Links(Me.btngroupSpreadsheetCellFormatting, Me.btnSpreadsheetFormatAccounting, Me.btnSpreadsheetFormatPercent, Me.btnSpreadsheetFormatComma)
		Links(Me.btnSpreadsheetFormatAccounting, Me.SpreadsheetCommandBarButtonItem25, Me.SpreadsheetCommandBarButtonItem26,
			Me.SpreadsheetCommandBarButtonItem27, Me.SpreadsheetCommandBarButtonItem28, Me.SpreadsheetCommandBarButtonItem29)
		Links(Me.btngroupSpreadsheetFormattingDecimalSpaces, Me.btnSpreadsheetFormatDecimalPlacesLess, Me.btnSpreadsheetFormatDecimalPlacesRight)
		Links(Me.btnSpreadsheetInsertCells, Me.SpreadsheetCommandBarButtonItem34, Me.SpreadsheetCommandBarButtonItem35,
			Me.SpreadsheetCommandBarButtonItem36)
		Links(Me.btnSpreadsheetDeleteCells, Me.SpreadsheetCommandBarButtonItem37, Me.SpreadsheetCommandBarButtonItem38,
			Me.SpreadsheetCommandBarButtonItem39)
		Links(Me.btnSpreadsheetFormat, Me.SpreadsheetCommandBarButtonItem40, Me.SpreadsheetCommandBarButtonItem41, Me.SpreadsheetCommandBarButtonItem32,
			Me.SpreadsheetCommandBarButtonItem33, Me.SpreadsheetCommandBarButtonItem59, Me.SpreadsheetCommandBarButtonItem61, Nothing,
			Me.SpreadsheetCommandBarSubItem7)
		Links(Me.SpreadsheetCommandBarSubItem7, Me.SpreadsheetCommandBarButtonItem42, Me.SpreadsheetCommandBarButtonItem43,
			Me.SpreadsheetCommandBarButtonItem44, Me.SpreadsheetCommandBarButtonItem45, Me.SpreadsheetCommandBarButtonItem46,
			Me.SpreadsheetCommandBarButtonItem47, Me.SpreadsheetCommandBarButtonItem48)
		Links(Me.btnSpreadsheetAutosum, Me.SpreadsheetCommandBarButtonItem49, Me.SpreadsheetCommandBarButtonItem50, Me.SpreadsheetCommandBarButtonItem51,
			Me.SpreadsheetCommandBarButtonItem52, Me.SpreadsheetCommandBarButtonItem53)
		Links(Me.btnSpreadsheetFill, Me.SpreadsheetCommandBarButtonItem54, Me.SpreadsheetCommandBarButtonItem55, Me.SpreadsheetCommandBarButtonItem56,
			Me.SpreadsheetCommandBarButtonItem57, Me.SpreadsheetCommandBarButtonItem58, Me.SpreadsheetCommandBarButtonItem60)
		Links(Me.bntSpreadsheetClear, Me.SpreadsheetCommandBarButtonItem87, Me.SpreadsheetCommandBarButtonItem31, Me.SpreadsheetCommandBarButtonItem67,
			Me.SpreadsheetCommandBarButtonItem68)
		Links(Me.btnSpreadsheetConditionalFormatting, Me.SpreadsheetCommandBarSubItem4, Me.SpreadsheetCommandBarSubItem5, Nothing,
			Me.SpreadsheetCommandBarButtonGalleryDropDownItem1, Me.SpreadsheetCommandBarButtonGalleryDropDownItem2,
			Me.SpreadsheetCommandBarButtonGalleryDropDownItem3, Nothing, Me.SpreadsheetCommandBarSubItem6, Me.SpreadsheetCommandBarButtonItem81)
		Links(Me.SpreadsheetCommandBarSubItem4, Me.SpreadsheetCommandBarButtonItem69, Me.SpreadsheetCommandBarButtonItem70,
			Me.SpreadsheetCommandBarButtonItem71, Me.SpreadsheetCommandBarButtonItem72, Me.SpreadsheetCommandBarButtonItem73,
			Me.SpreadsheetCommandBarButtonItem74, Me.SpreadsheetCommandBarButtonItem75)
		Links(Me.SpreadsheetCommandBarSubItem5, Me.SpreadsheetCommandBarButtonItem76, Me.SpreadsheetCommandBarButtonItem77,
			Me.SpreadsheetCommandBarButtonItem78, Me.SpreadsheetCommandBarButtonItem79, Me.SpreadsheetCommandBarButtonItem80)
		Links(Me.SpreadsheetCommandBarSubItem6, Me.SpreadsheetCommandBarButtonItem82, Me.SpreadsheetCommandBarButtonItem83,
			Me.SpreadsheetCommandBarButtonItem85)
		Links(Me.SpreadsheetCommandBarSubItem2, Me.SpreadsheetCommandBarButtonItem4, Me.SpreadsheetCommandBarButtonItem20,
			Me.SpreadsheetCommandBarButtonItem21, Me.SpreadsheetCommandBarButtonItem64)
		Links(Me.SpreadsheetCommandBarSubItem3, Me.SpreadsheetCommandBarCheckItem1, Me.SpreadsheetCommandBarCheckItem2, Me.SpreadsheetCommandBarCheckItem3)
		Links(Me.SpreadsheetCommandBarSubItem8, Me.SpreadsheetCommandBarCheckItem4, Me.SpreadsheetCommandBarCheckItem7)
		Links(Me.PageSetupPaperKindItem1, Me.SpreadsheetCommandBarButtonItem62, Me.SpreadsheetCommandBarButtonItem63, Me.SpreadsheetCommandBarButtonItem65,
			Me.SpreadsheetCommandBarButtonItem66)
		DropDown(Me.btnAddMultipleTasks, Me.PopupMenuAddMultipleTasks, False)
		DropDown(Me.btnEditTask, Me.PopupMenuBatchEdit, False)
		DropDown(Me.btnTaskStickyNote, Me.PopupMenuStickyNote, False)
		DropDown(Me.btnTaskTimer, Me.PopupMenuTimer, True)
		DropDown(Me.btnSelect, Me.PopupMenuSelectTasks, True)
		DropDown(Me.btnViewMode, Me.PopupMenuView, False)
		DropDown(Me.btnFilter, Me.PopupMenuFilter, True)
		DropDown(Me.btnPrintOrExport, Me.PopupMenuPrint, False)
		DropDown(Me.btnShowAttachments, Me.PopupMenuAttachmentsShowingMode, True)
		DropDown(Me.btnNotesInsertDateTime, Me.popupNotesBarInsert, False)
		DropDown(Me.btnNotesSpellcheck, Me.popupNotesBarSpellCheck, False)
		DropDown(Me.btnNotesBackColor, Me.popupNotesBarBackColor, False)
		DropDown(Me.btnNotesInsertImage, Me._notesInsertImagePopupMenu, False)
		DropDown(Me._notesImportRibbonButton, Me._notesImportPopupMenu, True)
		DropDown(Me._notesPrintRibbonButton, Me._notesPrintPopupMenu, False)
		DropDown(Me._notesAdvancedButton, Me._notesAdvancedPopupMenu, True)
		DropDown(Me.btnSpreadsheetPrintMenu, Me.popupSpreadsheetPrint, False)
		DropDown(Me.btnSpreadsheetInsertDateTime, Me.popupSpreadsheetInsertDateTime, False)
#End Region

#Region " Item settings "
		Me.btnEnableScheduler.ButtonStyle = BarButtonStyle.Check
		Me.uiActionCompressWeekend.ButtonStyle = BarButtonStyle.Check
		Me.uiActionGroupByAssignee.ButtonStyle = BarButtonStyle.Check
		Me.uiActionShowWorkTimeOnly.ButtonStyle = BarButtonStyle.Check
		Me.uiActionViewGrid.ButtonStyle = BarButtonStyle.Check
		Me.uiActionViewGrid.GroupIndex = 1
		Me.uiActionViewDay.ButtonStyle = BarButtonStyle.Check
		Me.uiActionViewDay.GroupIndex = 1
		Me.uiActionViewWorkWeek.ButtonStyle = BarButtonStyle.Check
		Me.uiActionViewWorkWeek.GroupIndex = 1
		Me.uiActionViewWeek.ButtonStyle = BarButtonStyle.Check
		Me.uiActionViewWeek.GroupIndex = 1
		Me.uiActionViewMonth.ButtonStyle = BarButtonStyle.Check
		Me.uiActionViewMonth.GroupIndex = 1
		Me.uiActionViewTimeline.ButtonStyle = BarButtonStyle.Check
		Me.uiActionViewTimeline.GroupIndex = 1
		Me.uiActionViewAgenda.ButtonStyle = BarButtonStyle.Check
		Me.uiActionViewAgenda.GroupIndex = 1
		Me.uiActionViewGrid.Down = True
		Tip(Me.btnUndo, "Undo", "Undoes the last change.")
		Tip(Me.btnRedo, "Redo", "Redoes the last undone change.")
		Tip(Me.btnMarkTaskDone, "Mark as Done", "Marks the selected tasks as done.")
		Tip(Me.btnPaste, "Paste", "Pastes the cut or copied tasks.")
		Me.notesBarLanguageEnglish.Tag = "1033"
		Me.notesBarLanguageDownload.Tag = String.Empty
		Me.notesBarAutoSpellCheck.Checked = True
		Me.btnUndo.ItemShortcut = New BarShortcut(Keys.Z Or Keys.Control)
		Me.btnRedo.ItemShortcut = New BarShortcut(Keys.Y Or Keys.Control)
#End Region

#Region " Ribbon "
		Me.RibbonPageHomeGroupAdd = Group(Of RibbonPageGroup)("RibbonPageHomeGroupAdd", "Add", Me.btnAddTask, Me.btnAddSubtask, Me.btnAddMultipleTasks)
		Me.RibbonPageHomeGroupTask = Group(Of RibbonPageGroup)("RibbonPageHomeGroupTask", "Task", Me.btnEditTask, Me.btnMarkTaskDone, Me.btnDeleteTask,
			Nothing, Me.btnMoveTaskUp, Me.btnMoveTaskDown, Me.btnMoveTaskLeft, Me.btnMoveTaskRight, Nothing, Me.btnTaskStickyNote, Me.btnTaskTimer,
			Me.btnEmailTask, Me.btnPrintOrExport)
		Me.RibbonPageHomeGroupEdit = Group(Of RibbonPageGroup)("RibbonPageHomeGroupEdit", "Edit", Me.btnCut, Me.btnCopy, Me.btnPaste, Nothing, Me.btnUndo,
			Me.btnRedo, Nothing, Me.btnSelect, Me.btnFindTask)
		Me.RibbonPageHomeGroupView = Group(Of RibbonPageGroup)("RibbonPageHomeGroupView", "View", Me.btnViewMode, Me.btnFilter)
		Me.RibbonPageHome = Page(Of RibbonPage)("RibbonPageHome", "Home", Me.RibbonPageHomeGroupAdd, Me.RibbonPageHomeGroupTask,
			Me.RibbonPageHomeGroupEdit, Me.RibbonPageHomeGroupView)
		Me.RibbonPageTreeGroupAdd = Group(Of RibbonPageGroup)("RibbonPageTreeGroupAdd", "Add", Me.btnAddToDoList, Me.btnAddSubToDoList, Nothing,
			Me.btnAddMemo, Me.btnAddSubMemo, Nothing, Me.btnAddSpreadsheet, Me.btnAddSubSpreadsheet)
		Me.RibbonPageGroupTreeItem = Group(Of RibbonPageGroup)("RibbonPageGroupTreeItem", "To-Do List", Me.btnEditTreeItem, Me.btnDeleteTreeItem, Nothing,
			Me.btnCutTree, Me.btnCopyTree, Me.btnPasteTree)
		Me.RibbonPageGroupTreeEditing = Group(Of RibbonPageGroup)("RibbonPageGroupTreeEditing", "Arrange", Me.btnMoveTreeItemUp, Me.btnMoveTreeItemDown,
			Me.btnMoveTreeItemLeft, Me.btnMoveTreeItemRight, Nothing, Me.btnTreeExpandAll, Me.btnTreeCollapseAll, Me.btnTreeAZSort)
		Me.RibbonPageGroupTreeAdvanced = Group(Of RibbonPageGroup)("RibbonPageGroupTreeAdvanced", "Advanced", Me.btnTreeCustomize)
		Me.RibbonPageTree = Page(Of RibbonPage)("RibbonPageTree", "To-Do Lists", Me.RibbonPageTreeGroupAdd, Me.RibbonPageGroupTreeItem,
			Me.RibbonPageGroupTreeEditing, Me.RibbonPageGroupTreeAdvanced)
		Me.RibbonPageViewGroupTasks = Group(Of RibbonPageGroup)("RibbonPageViewGroupTasks", "Tasks", Me.btnDisableHideUntil, Me.btnEnableScheduler)
		Me.RibbonPageViewGroupShow = Group(Of RibbonPageGroup)("RibbonPageViewGroupShow", "Show", Me.btnShowTree, Me.btnShowInfoPanel,
			Me.btnShowCalendarPanel, Me.btnShowTaskViewHeader, Me.btnShowNotesPanel, Me.btnShowAttachments)
		Me.RibbonPageViewGroupWindow = Group(Of RibbonPageGroup)("RibbonPageViewGroupWindow", "Window", Me.btnAlwaysOnTop)
		Me.RibbonPageViewGroupSkin = Group(Of RibbonPageGroup)("RibbonPageViewGroupSkin", "Skin", Me.btnSkinBlue, Me.btnSkinBlack, Me.btnSkinSilver,
			Me.btnSkinWin7, Me.btnSkinMetroWhite, Me.btnSkinMetroLightGray, Me.btnSkinMetroDarkGray, Me.btnSkinLight, Nothing, Me.btnSkinDefault)
		Me.RibbonPageView = Page(Of RibbonPage)("RibbonPageView", "View", Me.RibbonPageViewGroupTasks, Me.RibbonPageViewGroupShow,
			Me.RibbonPageViewGroupWindow, Me.RibbonPageViewGroupSkin)
		Me.RibbonPageGroupManageManage = Group(Of RibbonPageGroup)("RibbonPageGroupManageManage", "Manage", Me.btnManagePriorities, Me.btnManageTypes,
			Me.btnManageStatuses, Me.btnManageContexts, Me.btnManageContacts, Nothing, Me.btnManageFilters, Me.btnManageColumns, Nothing,
			Me.btnManageArchivedTasks)
		Me.RibbonPageGroupManageTools = Group(Of RibbonPageGroup)("RibbonPageGroupManageTools", "Tools", Me.btnCleanDoneTasks)
		Me.RibbonPageManage = Page(Of RibbonPage)("RibbonPageManage", "Manage", Me.RibbonPageGroupManageManage, Me.RibbonPageGroupManageTools)
		Me.RibbonPageSyncGroupSync = Group(Of RibbonPageGroup)("RibbonPageSyncGroupSync", "Sync", Me.btnSync, Me.btnSyncManageSync, Me.btnSyncInviteUser,
			Me.btnSyncDisableAutoSync)
		Me.RibbonPageSyncGroupAdvanced = Group(Of RibbonPageGroup)("RibbonPageSyncGroupAdvanced", "Advanced", Me.btnSyncGuide, Me.btnSyncLogOut,
			Me.btnSyncUnSync)
		Me.RibbonPageGroupApps = Group(Of RibbonPageGroup)("RibbonPageGroupApps", "Apps", Me.btnSyncWebApp, Me.btnSyncIOSApp, Me.btnSyncAndroidApp)
		Me.RibbonPageSync = Page(Of RibbonPage)("RibbonPageSync", "Sync", Me.RibbonPageSyncGroupSync, Me.RibbonPageSyncGroupAdvanced,
			Me.RibbonPageGroupApps)
		Me.RibbonPageHelpGroupHelp = Group(Of RibbonPageGroup)("RibbonPageHelpGroupHelp", "Help", Me.btnHelp, Me.btnQuickStartGuide, Me.btnHotkeyOverview)
		Me.RibbonPageHelpGroupSupport = Group(Of RibbonPageGroup)("RibbonPageHelpGroupSupport", "Support", Me.btnContactSupport, Me.btnCheckForUpdates)
		Me.RibbonPageHelpGroupLicense = Group(Of RibbonPageGroup)("RibbonPageHelpGroupLicense", "License", Me.btnBuy, Me.btnEnterOrReEnterLicenseCode,
			Me.btnDownloadSTDLforDTDL, Nothing, Me.btnAbout)
		Me.RibbonPageHelpGroupSocialMediaAndResources = Group(Of RibbonPageGroup)("RibbonPageHelpGroupSocialMediaAndResources", "Resources",
			Me.btnResourceFacebook, Me.btnResourceTwitter, Me.btnResourceGooglePlus, Nothing, Me.btnResourceSTDLBlog, Me.btnResourceSTDLHomepage,
			Me.btnResourceTelleniaHomepage, Nothing, Me.btnResourceGetOrganizedStepByStep, Me.btnResourceMetaProductivity)
		Me.RibbonPageHelp = Page(Of RibbonPage)("RibbonPageHelp", "Help", Me.RibbonPageHelpGroupHelp, Me.RibbonPageHelpGroupSupport,
			Me.RibbonPageHelpGroupLicense, Me.RibbonPageHelpGroupSocialMediaAndResources)
		Me.RibbonPageGroupDebugSync = Group(Of RibbonPageGroup)("RibbonPageGroupDebugSync", "Sync", Me.btnDebugExportPushPayload, Me.btnDebugSyncExportAll,
			Me.btnDebugDeleteAllStorages)
		Me.RibbonPageDebug = Page(Of RibbonPage)("RibbonPageDebug", "Debug", Me.RibbonPageGroupDebugSync)
		Me.RibbonPageGroupNotesClipboard = Group(Of RibbonPageGroup)("RibbonPageGroupNotesClipboard", "Clipboard", Me.btnNotesPaste, Me.btnNotesCut,
			Me.btnNotesCopy, Me.PasteSpecialItem1, Nothing, Me.PasteItem1, Me.CutItem1, Me.CopyItem1)
		Me.RibbonPageGroupNotesFont = Group(Of RibbonPageGroup)("RibbonPageGroupNotesFont", "Font", Me.btngroupNotesFontNameAndSize,
			Me.btngroupNotesFontStyles, Me.btngroupNotesFontColors)
		Me.RibbonPageGroupNotesParagraph = Group(Of RibbonPageGroup)("RibbonPageGroupNotesParagraph", "Paragraph", Me.btngroupNotesLists,
			Me.btngroupNotesParagraphAlignment, Me.btngroupNotesParagraphIndentOutdent)
		Me.RibbonPageGroupNotesStyles = Group(Of RibbonPageGroup)("RibbonPageGroupNotesStyles", "Styles", Me.btnNotesDropdownStylesGallery)
		Me.RibbonPageGroupNotesInsert = Group(Of RibbonPageGroup)("RibbonPageGroupNotesInsert", "Insert", Me.btnNotesInsertImage, Me.btnNotesHyperlink,
			Me.btngroupNotesInsertTable, Nothing, Me.btnNotesInsertDateTime, Me.btnNotesInsertSeparator, Me._notesInsertSymbolButton)
		Me.RibbonPageGroupNotesEditing = Group(Of RibbonPageGroup)("RibbonPageGroupNotesEditing", "Editing", Me._notesFindButton, Me.btnNotesReplace,
			Nothing, Me.btnNotesSpellcheck, Nothing, Me._notesImportRibbonButton, Me._notesExportButton, Me._notesPrintRibbonButton, Nothing,
			Me._notesAdvancedButton, Me.btnNotesFullScreen)
		Me.RibbonPageNotes = Page(Of RibbonPage)("RibbonPageNotes", "Notes", Me.RibbonPageGroupNotesClipboard, Me.RibbonPageGroupNotesFont,
			Me.RibbonPageGroupNotesParagraph, Me.RibbonPageGroupNotesStyles, Me.RibbonPageGroupNotesInsert, Me.RibbonPageGroupNotesEditing)
		Me._attachmentsInsertGroup = Group(Of RibbonPageGroup)("_attachmentsInsertGroup", "Add", Me.btnAddAttachmentFileShortcut,
			Me.btnAddAttachmentFileEmbedded, Me.btnAddAttachmentFolder, Nothing, Me.btnAddAttachmentEmailAddress, Me.btnAddAttachmentHyperlink, Nothing,
			Me.btnAddAttachmentPaste)
		Me._attachmentsSelectedGroup = Group(Of RibbonPageGroup)("_attachmentsSelectedGroup", "Selected Attachment", Me.btnAttachmentOpen,
			Me.btnAttachmentsRename, Me.btnAttachmentsSaveAs, Me.btnAttachmentsOpenLocation, Nothing, Me.btnAttachmentsCut, Me.btnAttachmentsCopy,
			Me.btnAttachmentsDelete, Nothing, Me.btnAttachmentsMakeEmbedded)
		Me._attachmentsViewGroup = Group(Of RibbonPageGroup)("_attachmentsViewGroup", "View", Me.btnAttachmentsViewIcons, Me.btnAttachmentsViewDetails)
		Me.RibbonPageAttachments = Page(Of RibbonPage)("RibbonPageAttachments", "Attachments", Me._attachmentsInsertGroup, Me._attachmentsSelectedGroup,
			Me._attachmentsViewGroup)
		Me.RibbonPageGroupSpreadsheetClipboard = Group(Of DevExpress.XtraSpreadsheet.UI.ClipboardRibbonPageGroup)("RibbonPageGroupSpreadsheetClipboard", "Clipboard",
			Me.btnSpreadsheetPaste, Me.btnSpreadsheetCut, Me.btnSpreadsheetCopy)
		Me.RibbonPageGroupSpreadsheetFont = Group(Of DevExpress.XtraSpreadsheet.UI.FontRibbonPageGroup)("RibbonPageGroupSpreadsheetFont", "Font",
			Me.btngroupSpreadsheetFontNameAndSize, Me.btngroupSpreadsheetFontStyles, Me.btngroupSpreadsheetBorders, Me.btngroupSpreadsheetColors)
		Me.RibbonPageGroupSpreadsheetAlignment = Group(Of DevExpress.XtraSpreadsheet.UI.AlignmentRibbonPageGroup)("RibbonPageGroupSpreadsheetAlignment", "Alignment",
			Me.btngroupSpreadsheetParagraphAlignmentVertical, Me.btngroupSpreadsheetParagraphAlignmentHorizontal, Me.btngroupSpreadsheetIndentOutdent,
			Me.btnSpreadsheetWrapText, Me.btnSpreadSheetMergeCellsDropdown)
		Me.RibbonPageGroupSpreadsheetNumber = Group(Of DevExpress.XtraSpreadsheet.UI.NumberRibbonPageGroup)("RibbonPageGroupSpreadsheetNumber", "Number",
			Me.cmbSpreadsheetChangeNumberFormat, Me.btngroupSpreadsheetCellFormatting, Me.btngroupSpreadsheetFormattingDecimalSpaces)
		Me.StylesRibbonPageGroup1 = Group(Of DevExpress.XtraSpreadsheet.UI.StylesRibbonPageGroup)("StylesRibbonPageGroup1", "Styles",
			Me.btnSpreadsheetConditionalFormatting, Me.btnSpreadsheetTableStyleGallery)
		Me.RibbonPageGroupSpreadsheetCells = Group(Of DevExpress.XtraSpreadsheet.UI.CellsRibbonPageGroup)("RibbonPageGroupSpreadsheetCells", "Cells",
			Me.btnSpreadsheetInsertCells, Me.btnSpreadsheetDeleteCells, Me.btnSpreadsheetFormat)
		Me.RibbonPageGroupSpreadsheetEditing = Group(Of DevExpress.XtraSpreadsheet.UI.EditingRibbonPageGroup)("RibbonPageGroupSpreadsheetEditing", "Editing",
			Me.btnSpreadsheetAutosum, Me.btnSpreadsheetFill, Me.bntSpreadsheetClear, Nothing, Me.btnSpreadsheetImport, Me.btnSpreadsheetExport)
		Me.RibbonPageGroupSpreadsheetInsert = Group(Of RibbonPageGroup)("RibbonPageGroupSpreadsheetInsert", "Insert", Me.btnSpreadsheetInsertDateTime,
			Me.btnSpreadsheetInsertImage, Me.btnSpreadsheetInsertOrEditHyperlink)
		Me.RibbonPageSpreadSheet = Page(Of DevExpress.XtraSpreadsheet.UI.HomeRibbonPage)("RibbonPageSpreadSheet", "Spreadsheet",
			Me.RibbonPageGroupSpreadsheetClipboard, Me.RibbonPageGroupSpreadsheetFont, Me.RibbonPageGroupSpreadsheetAlignment,
			Me.RibbonPageGroupSpreadsheetNumber, Me.StylesRibbonPageGroup1, Me.RibbonPageGroupSpreadsheetCells, Me.RibbonPageGroupSpreadsheetEditing,
			Me.RibbonPageGroupSpreadsheetInsert)
		Me.RibbonPageGroupSpreadsheetSort = Group(Of RibbonPageGroup)("RibbonPageGroupSpreadsheetSort", "Sort", Me.btnSpreadsheetSortAZ,
			Me.btnSpreadsheetSortZA, Nothing, Me.SpreadsheetCommandBarButtonItem5, Me.SpreadsheetCommandBarButtonItem6)
		Me.RibbonPageGroupSpreadsheetView = Group(Of RibbonPageGroup)("RibbonPageGroupSpreadsheetView", "Show", Me.btnSpreadsheetGridlines,
			Me.btnSpreadsheetHeadings, Nothing, Me.SpreadsheetCommandBarSubItem2)
		Me.RibbonPageGroupSpreadsheetZoom = Group(Of RibbonPageGroup)("RibbonPageGroupSpreadsheetZoom", "Zoom", Me.btnSpreadsheetZoomOut,
			Me.btnSpreadsheetZoomIn, Me.btnSpreadsheetZoom100)
		Me.RibbonPageGroupSpreadsheetPageLayout = Group(Of RibbonPageGroup)("RibbonPageGroupSpreadsheetPageLayout", "Page Layout",
			Me.SpreadsheetCommandBarSubItem3, Me.SpreadsheetCommandBarSubItem8, Me.PageSetupPaperKindItem1, Nothing, Me.btnSpreadsheetPrintMenu)
		Me.RibbonPageGroupSpreadsheetFindAndReplace = Group(Of RibbonPageGroup)("RibbonPageGroupSpreadsheetFindAndReplace", "Find", Me.btnSpreadsheetFind,
			Me.btnSpreadsheetReplace, Me.BarButtonItem1)
		Me.RibbonPageSpreadsheetSortAndView = Page(Of RibbonPage)("RibbonPageSpreadsheetSortAndView", "Sort and View", Me.RibbonPageGroupSpreadsheetSort,
			Me.RibbonPageGroupSpreadsheetView, Me.RibbonPageGroupSpreadsheetZoom, Me.RibbonPageGroupSpreadsheetPageLayout,
			Me.RibbonPageGroupSpreadsheetFindAndReplace)
		Me.RibbonPageViewGroupArrange = Group(Of RibbonPageGroup)("RibbonPageViewGroupArrange", "Arrange", Me.uiActionViewGrid, Nothing,
			Me.uiActionViewDay, Me.uiActionViewWorkWeek, Me.uiActionViewWeek, Me.uiActionViewMonth, Me.uiActionViewTimeline, Me.uiActionViewAgenda)
		Me.RibbonPageViewGroupNavigate = Group(Of RibbonPageGroup)("RibbonPageViewGroupNavigate", "Navigate", Me.uiActionBackward, Me.uiActionForward,
			Me.uiActionGoToToday, Nothing, Me.uiActionZoomIn, Me.uiActionZoomOut)
		Me.RibbonPageViewGroupLayout = Group(Of RibbonPageGroup)("RibbonPageViewGroupLayout", "Layout", Me.uiActionGroupByAssignee,
			Me.uiActionShowWorkTimeOnly, Me.uiActionCompressWeekend)
		Me.RibbonPageCloseSchedulerGroup = Group(Of RibbonPageGroup)("RibbonPageCloseSchedulerGroup", "Close", Me.uiActionCloseScheduler)
		Me.RibbonPageScheduler = Page(Of RibbonPage)("RibbonPageScheduler", "Calendar", Me.RibbonPageViewGroupArrange, Me.RibbonPageViewGroupNavigate,
			Me.RibbonPageViewGroupLayout, Me.RibbonPageCloseSchedulerGroup)
		Me._tableTableGroup = Group(Of DevExpress.XtraRichEdit.UI.TableTableRibbonPageGroup)("_tableTableGroup", "Table", Me._selectTableElementsItem,
			Me._toggleTableGridLinesItem, Me._tablePropertiesItem)
		Me.TableRowsAndColumnsRibbonPageGroup1 = Group(Of DevExpress.XtraRichEdit.UI.TableRowsAndColumnsRibbonPageGroup)("TableRowsAndColumnsRibbonPageGroup1", "Rows and Columns",
			Me._deleteTableElementsItem, Nothing, Me._insertTableRowAboveItem, Me._insertTableRowBelowItem, Me._insertTableColumnLeftItem,
			Me._insertTableColumnRightItem)
		Me.TableMergeRibbonPageGroup1 = Group(Of DevExpress.XtraRichEdit.UI.TableMergeRibbonPageGroup)("TableMergeRibbonPageGroup1", "Merge",
			Me._mergeTableCellsItem, Me._splitTableCellsForm, Me._splitTableItem)
		Me._tableCellSizeGroup = Group(Of DevExpress.XtraRichEdit.UI.TableCellSizeRibbonPageGroup)("_tableCellSizeGroup", "Cell Size",
			Me._tableAutoFitButton, Me._tableAutoFitContentsItem, Me._tableAutoFitWindowItem, Me._tableFixedColumnWidthItem)
		Me._tableAlignmentGroup = Group(Of DevExpress.XtraRichEdit.UI.TableAlignmentRibbonPageGroup)("_tableAlignmentGroup", "Alignment",
			Me._tableCellAlignTopLeftItem, Me._tableCellAlignTopCenterItem, Me.btnNotesTableCellAlignTopRight, Me._tableCellAlignMiddleLeftItem,
			Me._tableCellAlignMiddleCenterItem, Me._tableCellAlignMiddleRightItem, Me._tableCellAlignBottomLeftItem, Me._tableCellAlignBottomCenterItem,
			Me._tableCellAlignBottomRightItem, Nothing, Me.btnNotesTableCellMargins)
		Me._tableDrawBordersGroup = Group(Of DevExpress.XtraRichEdit.UI.TableDrawBordersRibbonPageGroup)("_tableDrawBordersGroup", "Borders",
			Me._tableBorderLineStyleItem, Me._tableBorderLineWeightItem, Me._tableBorderColorItem, Me._tableBordersItem, Me._tableCellsShadingItem)
		Me._tableLayoutPage = Page(Of DevExpress.XtraRichEdit.UI.TableLayoutRibbonPage)("_tableLayoutPage", "Table Layout", Me._tableTableGroup,
			Me.TableRowsAndColumnsRibbonPageGroup1, Me.TableMergeRibbonPageGroup1, Me._tableCellSizeGroup, Me._tableAlignmentGroup, Me._tableDrawBordersGroup)
		Me.RibbonPageCategoryTask = Category(Of RibbonPageCategory)("RibbonPageCategoryTask", "Task", Me.RibbonPageNotes, Me.RibbonPageAttachments,
			Me.RibbonPageSpreadSheet, Me.RibbonPageSpreadsheetSortAndView)
		Me.RibbonPageCategoryScheduler = Category(Of RibbonPageCategory)("RibbonPageCategoryScheduler", "Calendar Tools", Me.RibbonPageScheduler)
		Me.RibbonPageCategoryTableTools = Category(Of DevExpress.XtraRichEdit.UI.TableToolsRibbonPageCategory)("RibbonPageCategoryTableTools", "Table Tools",
			Me._tableLayoutPage)
		Me.RibbonControl.Pages.AddRange(New RibbonPage() {Me.RibbonPageHome, Me.RibbonPageTree, Me.RibbonPageView, Me.RibbonPageManage, Me.RibbonPageSync,
			Me.RibbonPageHelp, Me.RibbonPageDebug})
		Me.RibbonControl.PageCategories.AddRange(New RibbonPageCategory() {Me.RibbonPageCategoryTask, Me.RibbonPageCategoryScheduler,
			Me.RibbonPageCategoryTableTools})
		Me.RibbonControl.Toolbar.ItemLinks.Add(Me.btnUndo)
		Me.RibbonControl.Toolbar.ItemLinks.Add(Me.btnRedo)
		Me.RibbonControl.Toolbar.ItemLinks.Add(Me.btnOptions)
		Me.RibbonControl.PageHeaderItemLinks.Add(Me.btngroupHeaderSyncState)
		Me.RibbonControl.PageHeaderItemLinks.Add(Me.btngroupHeaderUpgradeToSubscription)
		Me.RibbonControl.PageHeaderItemLinks.Add(Me.btngroupHeaderTrialControls)
		Me.RibbonControl.ApplicationButtonText = "File"
		Me.RibbonControl.ApplicationButtonDropDownControl = Me.PopupMenuFile
		Me.RibbonControl.ToolTipController = Me.ToolTipControllerMain
		Me.RibbonControl.MaxItemId = 537
#End Region

#Region " Work area "
		' The list tree over the small calendar, on the left.
		Me.uxTreeView = New TreeViewControl() With {.Name = "uxTreeView", .Dock = DockStyle.Fill}
		Me.uiSplitCalendarNavigator = New Splitter() With {.Name = "uiSplitCalendarNavigator", .Dock = DockStyle.Bottom, .MinSize = 120, .MinExtra = 120}
		Me.uiCalendarNavigator = New CalendarNavigator() With {.Name = "uiCalendarNavigator", .Dock = DockStyle.Bottom}
		Me.pnlTreeAndCalendarContainer = New Panel() With {.Name = "pnlTreeAndCalendarContainer", .Dock = DockStyle.Fill}
		Me.pnlTreeAndCalendarContainer.Controls.AddRange(New Control() {Me.uxTreeView, Me.uiSplitCalendarNavigator, Me.uiCalendarNavigator})
		Me.pnlLeftPanel = New Panel() With {.Name = "pnlLeftPanel", .Dock = DockStyle.Left, .Width = 240}
		Me.pnlLeftPanel.Controls.Add(Me.pnlTreeAndCalendarContainer)
		Me.splitVertical = New Splitter() With {.Name = "splitVertical", .Dock = DockStyle.Left, .MinSize = 150, .MinExtra = 220}

		' The attachments of the selected task, right of its notes.
		Me.chAttachmentName = New BetterListViewColumnHeader() With {.Name = "chAttachmentName", .Text = "Name", .Width = 180}
		Me.chAttachmentType = New BetterListViewColumnHeader() With {.Name = "chAttachmentType", .Text = "Type", .Width = 80}
		Me.chAttachmentDetails = New BetterListViewColumnHeader() With {.Name = "chAttachmentDetails", .Text = "Details", .Width = 160}
		Me.chAttachmentCreationDate = New BetterListViewColumnHeader() With {.Name = "chAttachmentCreationDate", .Text = "Created", .Width = 110}
		Me.lvAttachments = New AttachmentListView() With {.Name = "lvAttachments", .Dock = DockStyle.Fill}
		Me.lvAttachments.Columns.AddRange(New BetterListViewColumnHeader() {Me.chAttachmentName, Me.chAttachmentType, Me.chAttachmentDetails, Me.chAttachmentCreationDate})
		Me.pnlAttachments = New Panel() With {.Name = "pnlAttachments", .Dock = DockStyle.Right, .Width = 260}
		Me.pnlAttachments.Controls.Add(Me.lvAttachments)
		Me.spltNotesAttachments = New Splitter() With {.Name = "spltNotesAttachments", .Dock = DockStyle.Right, .MinSize = 100, .MinExtra = 160}

		' The notes of the selected task (or the memo, or the spreadsheet of the selected list).
		Me.rtbNotes = New NoteEditor() With {.Name = "rtbNotes", .Dock = DockStyle.Fill, .MenuManager = Me.myBarManager}
		Me.uiSpreadsheet = New SpreadsheetControl2() With {.Name = "uiSpreadsheet", .Dock = DockStyle.Fill, .Visible = False, .MenuManager = Me.RibbonControl}
		Me.pnlWrapNotesSpreadsheet = New Panel() With {.Name = "pnlWrapNotesSpreadsheet", .Dock = DockStyle.Fill}
		Me.pnlWrapNotesSpreadsheet.Controls.AddRange(New Control() {Me.rtbNotes, Me.uiSpreadsheet})
		Me.NotesMiniToolbar.ParentControl = Me.rtbNotes
		Me.tlpNotesLayout = New TableLayoutPanel() With {.Name = "tlpNotesLayout", .Dock = DockStyle.Fill, .ColumnCount = 1, .RowCount = 2}
		Me.tlpNotesLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F))
		Me.tlpNotesLayout.RowStyles.Add(New RowStyle(SizeType.AutoSize))
		Me.tlpNotesLayout.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0F))
		Me.tlpNotesLayout.Controls.Add(Me.notesBarWrap, 0, 0)
		Me.tlpNotesLayout.Controls.Add(Me.pnlWrapNotesSpreadsheet, 0, 1)
		Me.lblSelectedTaskNotes = New Label() With {.Name = "lblSelectedTaskNotes", .Dock = DockStyle.Top, .AutoSize = True, .Text = "Notes"}
		Me.pnlNotesOrSpreadsheet = New Panel() With {.Name = "pnlNotesOrSpreadsheet", .Dock = DockStyle.Fill}
		Me.pnlNotesOrSpreadsheet.Controls.AddRange(New Control() {Me.tlpNotesLayout, Me.lblSelectedTaskNotes})
		Me.pnlNotesContainer = New Panel() With {.Name = "pnlNotesContainer", .Dock = DockStyle.Bottom, .Height = 220}
		Me.pnlNotesContainer.Controls.AddRange(New Control() {Me.pnlNotesOrSpreadsheet, Me.spltNotesAttachments, Me.pnlAttachments})
		Me.splitHorizontal = New Splitter() With {.Name = "splitHorizontal", .Dock = DockStyle.Bottom, .MinSize = 100, .MinExtra = 100}

		' The tasks of the selected list in the middle, with the view header over them and the task
		' information beside them.
		Me.uiTaskPane = New TaskPaneControl() With {.Name = "uiTaskPane", .Dock = DockStyle.Fill}
		Me.uxTaskInfoPanel = New TaskInfoPanel() With {.Name = "uxTaskInfoPanel", .Dock = DockStyle.Right, .Width = 220, .Visible = False}
		Me.lblContentViewHeader = New ClickableHeaderLabel() With {.Name = "lblContentViewHeader", .Dock = DockStyle.Top, .AutoSize = True, .Visible = False}
		Me.pnlTaskViewContainer = New Panel() With {.Name = "pnlTaskViewContainer", .Dock = DockStyle.Fill}
		Me.pnlTaskViewContainer.Controls.AddRange(New Control() {Me.uiTaskPane, Me.uxTaskInfoPanel, Me.lblContentViewHeader, Me.splitHorizontal, Me.pnlNotesContainer})

		' The no-database panel: why no database is open, and New and Open. It lies over the whole
		' work area; InitializeStartupState shows it.
		Me.lblNoDatabaseOpenedReason = New Label() With {.Name = "lblNoDatabaseOpenedReason", .AutoSize = True, .Padding = New Padding(DefaultPadding),
			.Text = "No database is open. Create a new database or open an existing one."}
		Me.pnlNoDbLabel = New Panel() With {.Name = "pnlNoDbLabel", .Dock = DockStyle.Top, .AutoSize = True}
		Me.pnlNoDbLabel.Controls.Add(Me.lblNoDatabaseOpenedReason)
		Me.btnNewDatabase = New Button() With {.Name = "btnNewDatabase", .Text = "New Database...", .AutoSize = True, .Location = New Point(DefaultPadding, 0)}
		Me.btnOpenDatabase = New Button() With {.Name = "btnOpenDatabase", .Text = "Open Database...", .AutoSize = True, .Location = New Point(DefaultPadding + 160, 0)}
		Me.pnlButtons = New Panel() With {.Name = "pnlButtons", .Dock = DockStyle.Top, .Height = 40}
		Me.pnlButtons.Controls.AddRange(New Control() {Me.btnNewDatabase, Me.btnOpenDatabase})
		Me.pnlNoDatabase = New Panel() With {.Name = "pnlNoDatabase", .Dock = DockStyle.Fill, .Visible = False, .BackColor = SystemColors.Window}
		Me.pnlNoDatabase.Controls.AddRange(New Control() {Me.pnlButtons, Me.pnlNoDbLabel})

		' Shown while a database opens.
		Me.lblDatabaseIsOpening = New Label() With {.Name = "lblDatabaseIsOpening", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
			.Text = "Opening the database..."}
		Me.pnlOpeningDatabase = New Panel() With {.Name = "pnlOpeningDatabase", .Dock = DockStyle.Fill, .Visible = False, .BackColor = SystemColors.Window}
		Me.pnlOpeningDatabase.Controls.Add(Me.lblDatabaseIsOpening)

		' The tree, the splitter and the task view share one area, so the two panels above can cover
		' all of it.
		Dim workArea As New Panel() With {.Name = "pnlWorkArea", .Dock = DockStyle.Fill}
		workArea.Controls.AddRange(New Control() {Me.pnlTaskViewContainer, Me.splitVertical, Me.pnlLeftPanel})

		Me.RichEditBarController1 = New DevExpress.XtraRichEdit.UI.RichEditBarController(Me.components) With {.Control = Me.rtbNotes}
		Me.RichEditBarController1.BarItems.AddRange(New BarItem() {Me.PasteItem1, Me.CutItem1, Me.CopyItem1, Me.PasteSpecialItem1,
			Me.cmbNotesChangeFontName, Me.cmbNotesChangeFontSize, Me.btnNotesIncreaseFontSize, Me.btnNotesDecreaseFontSize, Me.btnNotesForeColor,
			Me.btnNotesBackColor, Me.btnNotesDropdownStylesGallery, Me._tableBorderLineStyleItem, Me._tableBorderLineWeightItem, Me._tableBorderColorItem,
			Me._tableBordersItem, Me._tableBottomBorderItem, Me._tableTopBorderItem, Me._tableLeftBorderItem, Me._tableRightBorderItem,
			Me._resetTableAllBordersItem, Me._toggleTableAllBordersItem, Me._toggleTableOutsideBorderItem, Me._toggleTableInsideBorderItem,
			Me._toggleTableInsideHorizontalBorderItem, Me._toggleTableInsideVerticalBorderItem, Me._toggleTableGridLinesItem, Me._tableCellsShadingItem,
			Me._selectTableElementsItem, Me._selectTableCellItem, Me._selectTableColumnItem, Me._selectTableRowItem, Me._selectTableItem,
			Me._tablePropertiesItem, Me._deleteTableElementsItem, Me._deleteTableCellsFormItem, Me._deleteTableColumnsItem, Me._deleteTableRowsItem,
			Me._deleteTableItem, Me._insertTableRowAboveItem, Me._insertTableRowBelowItem, Me._insertTableColumnLeftItem, Me._insertTableColumnRightItem,
			Me._mergeTableCellsItem, Me._splitTableCellsForm, Me._splitTableItem, Me._tableAutoFitButton, Me._tableAutoFitContentsItem,
			Me._tableAutoFitWindowItem, Me._tableFixedColumnWidthItem, Me._tableCellAlignTopLeftItem, Me._tableCellAlignMiddleLeftItem,
			Me._tableCellAlignBottomLeftItem, Me._tableCellAlignTopCenterItem, Me._tableCellAlignMiddleCenterItem, Me._tableCellAlignBottomCenterItem,
			Me.btnNotesTableCellAlignTopRight, Me._tableCellAlignMiddleRightItem, Me._tableCellAlignBottomRightItem, Me.btnNotesTableCellMargins,
			Me.btnNotesInsertTable})
		Me.SpreadsheetBarController1 = New DevExpress.XtraSpreadsheet.UI.SpreadsheetBarController(Me.components) With {.Control = Me.uiSpreadsheet}
		Me.SpreadsheetBarController1.BarItems.AddRange(New BarItem() {Me.btnSpreadsheetIncreaseFontSize, Me.btnSpreadsheetDecreaseFontSize,
			Me.btnSpreadsheetItalic, Me.btnSpreadsheetUnderline, Me.SpreadsheetCommandBarSubItem1, Me.SpreadsheetCommandBarButtonItem7,
			Me.SpreadsheetCommandBarButtonItem8, Me.SpreadsheetCommandBarButtonItem11, Me.SpreadsheetCommandBarButtonItem12,
			Me.SpreadsheetCommandBarButtonItem13, Me.SpreadsheetCommandBarButtonItem14, Me.SpreadsheetCommandBarButtonItem16,
			Me.SpreadsheetCommandBarButtonItem17, Me.SpreadsheetCommandBarButtonItem18, Me.SpreadsheetCommandBarButtonItem19, Me.ChangeBorderLineColorItem1,
			Me.ChangeBorderLineStyleItem1, Me.btnSpreadsheetChangeCellFillColor, Me.btnSpreadsheetChangeFontColorItem, Me.btnSpreadsheetAlignTop,
			Me.btnSpreadsheetAlignMiddle, Me.btnSpreadsheetAlignBottom, Me.btnSpreadsheetAlignLeft, Me.btnSpreadsheetAlignCenter, Me.btnSpreadsheetAlignRight,
			Me.btnSpreadsheetDecreaseIndent, Me.btnSpreadsheetIncreaseIndent, Me.btnSpreadsheetWrapText, Me.btnSpreadSheetMergeCellsDropdown,
			Me.SpreadsheetCommandBarCheckItem12, Me.SpreadsheetCommandBarButtonItem22, Me.SpreadsheetCommandBarButtonItem23,
			Me.SpreadsheetCommandBarButtonItem24, Me.btnSpreadsheetFormatAccounting, Me.SpreadsheetCommandBarButtonItem25,
			Me.SpreadsheetCommandBarButtonItem26, Me.SpreadsheetCommandBarButtonItem27, Me.SpreadsheetCommandBarButtonItem28,
			Me.SpreadsheetCommandBarButtonItem29, Me.btnSpreadsheetFormatPercent, Me.btnSpreadsheetFormatComma, Me.btnSpreadsheetFormatDecimalPlacesLess,
			Me.btnSpreadsheetFormatDecimalPlacesRight, Me.btnSpreadsheetInsertCells, Me.SpreadsheetCommandBarButtonItem34,
			Me.SpreadsheetCommandBarButtonItem35, Me.SpreadsheetCommandBarButtonItem36, Me.btnSpreadsheetDeleteCells, Me.SpreadsheetCommandBarButtonItem37,
			Me.SpreadsheetCommandBarButtonItem38, Me.SpreadsheetCommandBarButtonItem39, Me.btnSpreadsheetFormat, Me.SpreadsheetCommandBarButtonItem40,
			Me.SpreadsheetCommandBarButtonItem41, Me.SpreadsheetCommandBarSubItem7, Me.SpreadsheetCommandBarButtonItem42,
			Me.SpreadsheetCommandBarButtonItem43, Me.SpreadsheetCommandBarButtonItem44, Me.SpreadsheetCommandBarButtonItem45,
			Me.SpreadsheetCommandBarButtonItem46, Me.SpreadsheetCommandBarButtonItem47, Me.SpreadsheetCommandBarButtonItem48, Me.btnSpreadsheetAutosum,
			Me.SpreadsheetCommandBarButtonItem49, Me.SpreadsheetCommandBarButtonItem50, Me.SpreadsheetCommandBarButtonItem51,
			Me.SpreadsheetCommandBarButtonItem52, Me.SpreadsheetCommandBarButtonItem53, Me.btnSpreadsheetFill, Me.SpreadsheetCommandBarButtonItem54,
			Me.SpreadsheetCommandBarButtonItem55, Me.SpreadsheetCommandBarButtonItem56, Me.SpreadsheetCommandBarButtonItem57,
			Me.SpreadsheetCommandBarButtonItem58, Me.SpreadsheetCommandBarButtonItem60, Me.btnSpreadsheetGridlines, Me.btnSpreadsheetHeadings,
			Me.btnSpreadsheetZoomOut, Me.btnSpreadsheetZoomIn, Me.btnSpreadsheetZoom100, Me.SpreadsheetCommandBarButtonItem4,
			Me.SpreadsheetCommandBarButtonItem20, Me.SpreadsheetCommandBarButtonItem21, Me.SpreadsheetCommandBarButtonItem64,
			Me.cmbSpreadsheetChangeNumberFormat, Me.btnSpreadsheetConditionalFormatting, Me.SpreadsheetCommandBarSubItem4,
			Me.SpreadsheetCommandBarButtonItem69, Me.SpreadsheetCommandBarButtonItem70, Me.SpreadsheetCommandBarButtonItem71,
			Me.SpreadsheetCommandBarButtonItem72, Me.SpreadsheetCommandBarButtonItem73, Me.SpreadsheetCommandBarButtonItem74,
			Me.SpreadsheetCommandBarButtonItem75, Me.SpreadsheetCommandBarSubItem5, Me.SpreadsheetCommandBarButtonItem76,
			Me.SpreadsheetCommandBarButtonItem77, Me.SpreadsheetCommandBarButtonItem78, Me.SpreadsheetCommandBarButtonItem79,
			Me.SpreadsheetCommandBarButtonItem80, Me.SpreadsheetCommandBarButtonItem81, Me.SpreadsheetCommandBarButtonGalleryDropDownItem1,
			Me.SpreadsheetCommandBarButtonGalleryDropDownItem2, Me.SpreadsheetCommandBarButtonGalleryDropDownItem3, Me.SpreadsheetCommandBarSubItem6,
			Me.SpreadsheetCommandBarButtonItem82, Me.SpreadsheetCommandBarButtonItem83, Me.SpreadsheetCommandBarButtonItem85,
			Me.btnSpreadsheetTableStyleGallery, Me.btnSpreadsheetSortAZ, Me.btnSpreadsheetSortZA, Me.SpreadsheetCommandBarButtonItem5,
			Me.SpreadsheetCommandBarButtonItem6, Me.SpreadsheetCommandBarSubItem2, Me.SpreadsheetCommandBarSubItem3, Me.SpreadsheetCommandBarCheckItem1,
			Me.SpreadsheetCommandBarCheckItem2, Me.SpreadsheetCommandBarCheckItem3, Me.SpreadsheetCommandBarSubItem8, Me.SpreadsheetCommandBarCheckItem4,
			Me.SpreadsheetCommandBarCheckItem7, Me.PageSetupPaperKindItem1, Me.SpreadsheetCommandBarButtonItem62, Me.SpreadsheetCommandBarButtonItem63,
			Me.SpreadsheetCommandBarButtonItem65, Me.SpreadsheetCommandBarButtonItem66, Me.SpreadsheetCommandBarButtonItem32,
			Me.SpreadsheetCommandBarButtonItem33, Me.SpreadsheetCommandBarButtonItem59, Me.SpreadsheetCommandBarButtonItem61, Me.bntSpreadsheetClear,
			Me.SpreadsheetCommandBarButtonItem87, Me.SpreadsheetCommandBarButtonItem31, Me.SpreadsheetCommandBarButtonItem67,
			Me.SpreadsheetCommandBarButtonItem68, Me.cmbSpreadsheetFontName, Me.cmbSpreadsheetFontSize, Me.btnSpreadsheetBold, Me.btnSpreadsheetStrikethrough,
			Me.SpreadsheetCommandBarButtonItem9, Me.SpreadsheetCommandBarButtonItem10, Me.SpreadsheetCommandBarButtonItem15})
#End Region

#Region " Older designer fields "
		' MainForm.Designer.vb names these controls a second time under older names; the code uses the
		' names above, so these are made but not laid out. Its ActionMenu, NotesHelper and
		' AttachmentsHelper fields (_fileMenu, _notesHelper2...) are not controls: the menu
		' initializers and InitializeAttachments make their counterparts.
		Me._addMultipleTasksMenu = Item(Of BarButton)("_addMultipleTasksMenu", "Add Multiple Tasks")
		Me._newDatabaseMenu = Item(Of BarSubMenu)("_newDatabaseMenu", "New Database")
		Me._openDatabaseMenu = Item(Of BarSubMenu)("_openDatabaseMenu", "Open Database")
		Me._copyDatabaseButton = Item(Of BarButton)("_copyDatabaseButton", "Copy Database")
		Me._printOrExportButton = Item(Of BarButton)("_printOrExportButton", "Print Or Export")
		Me._importWizardButton = Item(Of BarButton)("_importWizardButton", "Import Wizard")
		Me._deployToUsbButton = Item(Of BarButton)("_deployToUsbButton", "Deploy To Usb")
		Me._exitButton = Item(Of BarButton)("_exitButton", "Exit")
		Me._exportToStdlOnlineButton = Item(Of BarButton)("_exportToStdlOnlineButton", "Export To Stdl Online")
		Me._importTaskCoachButton = Item(Of BarButton)("_importTaskCoachButton", "Import Task Coach")
		Me._importDailyToDoListButton = Item(Of BarButton)("_importDailyToDoListButton", "Import Daily To-Do List")
		Me._importPowerToDoListButton = Item(Of BarButton)("_importPowerToDoListButton", "Import Power To-Do List")
		Me._timeTrackerButton = Item(Of BarButton)("_timeTrackerButton", "Time Tracker")
		Me._startTimeTracker45Button = Item(Of BarButton)("_startTimeTracker45Button", "Start Time Tracker 45")
		Me._startTimeTracker40Button = Item(Of BarButton)("_startTimeTracker40Button", "Start Time Tracker 40")
		Me._startTimeTracker30Button = Item(Of BarButton)("_startTimeTracker30Button", "Start Time Tracker 30")
		Me._startTimeTracker20Button = Item(Of BarButton)("_startTimeTracker20Button", "Start Time Tracker 20")
		Me._startTimeTracker15Button = Item(Of BarButton)("_startTimeTracker15Button", "Start Time Tracker 15")
		Me._startTimeTracker10Button = Item(Of BarButton)("_startTimeTracker10Button", "Start Time Tracker 10")
		Me._startTimeTracker5Button = Item(Of BarButton)("_startTimeTracker5Button", "Start Time Tracker 5")
		Me._multiPriorityMenu = Item(Of BarSubMenu)("_multiPriorityMenu", "Multi Priority")
		Me._multiDueDateButton = Item(Of BarButton)("_multiDueDateButton", "Multi Due Date")
		Me._multiStartDateButton = Item(Of BarButton)("_multiStartDateButton", "Multi Start Date")
		Me._multiTypeMenu = Item(Of BarSubMenu)("_multiTypeMenu", "Multi Type")
		Me._multiAssignedToMenu = Item(Of BarSubMenu)("_multiAssignedToMenu", "Multi Assigned To")
		Me._multiContextMenu = Item(Of BarSubMenu)("_multiContextMenu", "Multi Context")
		Me._multiTimeEstimateButton = Item(Of BarButton)("_multiTimeEstimateButton", "Multi Time Estimate")
		Me._multiTimeSpentButton = Item(Of BarButton)("_multiTimeSpentButton", "Multi Time Spent")
		Me._multiPercentMenu = Item(Of BarSubMenu)("_multiPercentMenu", "Percent")
		Me._multiDisableRemindersButton = Item(Of BarButton)("_multiDisableRemindersButton", "Multi Disable Reminders")
		Me._multiPriorityIncreaseButton = Item(Of BarButton)("_multiPriorityIncreaseButton", "Multi Priority Increase")
		Me._multiPriorityDecreaseButton = Item(Of BarButton)("_multiPriorityDecreaseButton", "Multi Priority Decrease")
		Me._multiPriorityNewButton = Item(Of BarButton)("_multiPriorityNewButton", "Multi Priority New")
		Me._multiTypeEmptyButton = Item(Of BarButton)("_multiTypeEmptyButton", "Multi Type Empty")
		Me._multiTypeNewButton = Item(Of BarButton)("_multiTypeNewButton", "Multi Type New")
		Me._multiAssigneeSetButton = Item(Of BarButton)("_multiAssigneeSetButton", "Multi Assignee Set")
		Me._multiContactNewButton = Item(Of BarButton)("_multiContactNewButton", "Multi Contact New")
		Me._multiContextEmptyButton = Item(Of BarButton)("_multiContextEmptyButton", "Multi Context Empty")
		Me._multiContextNewButton = Item(Of BarButton)("_multiContextNewButton", "Multi Context New")
		Me._multiPercent0Button = Item(Of BarButton)("_multiPercent0Button", "0%")
		Me._multiPercent10Button = Item(Of BarButton)("_multiPercent10Button", "10%")
		Me._multiPercent20Button = Item(Of BarButton)("_multiPercent20Button", "20%")
		Me._multiPercent40Button = Item(Of BarButton)("_multiPercent40Button", "40%")
		Me._multiPercent50Button = Item(Of BarButton)("_multiPercent50Button", "50%")
		Me._multiPercent60Button = Item(Of BarButton)("_multiPercent60Button", "60%")
		Me._multiPercent90Button = Item(Of BarButton)("_multiPercent90Button", "90%")
		Me._multiPercent100Button = Item(Of BarButton)("_multiPercent100Button", "100%")
		Me._multiStatusMenu = Item(Of BarSubMenu)("_multiStatusMenu", "Multi Status")
		Me._multiStatusNewButton = Item(Of BarButton)("_multiStatusNewButton", "Multi Status New")
		Me._multiDisableRecurrenceButton = Item(Of BarButton)("_multiDisableRecurrenceButton", "Multi Disable Recurrence")
		Me._openDatabaseRibbonButton = Item(Of BarButton)("_openDatabaseRibbonButton", "Open Database")
		Me._toolViewSelectedAndSublistsCheck = Item(Of BarCheck)("_toolViewSelectedAndSublistsCheck", "Tool View Selected And Sublists")
		Me._toolFilterManageButton = Item(Of BarButton)("_toolFilterManageButton", "Tool Filter Manage")
		Me._notesInsertDateTimeButton = Item(Of BarButton)("_notesInsertDateTimeButton", "Insert Date Time")
		Me._notesInsertDateButton = Item(Of BarButton)("_notesInsertDateButton", "Insert Date")
		Me._notesHighlightButton = Item(Of BarButton)("_notesHighlightButton", "Highlight")
		Me._notesFontColorButton = Item(Of BarButton)("_notesFontColorButton", "Font Color")
		Me._notesFontBackColorButton = Item(Of BarButton)("_notesFontBackColorButton", "Font Back Color")
		Me._notesImportButton = Item(Of BarButton)("_notesImportButton", "Import")
		Me._notesPrintButton = Item(Of BarButton)("_notesPrintButton", "Print")
		Me._notesPrintPreviewButton = Item(Of BarButton)("_notesPrintPreviewButton", "Print Preview")
		Me._notesFormatRemoveSelectionButton = Item(Of BarButton)("_notesFormatRemoveSelectionButton", "Format Remove Selection")
		Me._notesFormatRemoveButton = Item(Of BarButton)("_notesFormatRemoveButton", "Format Remove")
		Me._notesClearButton = Item(Of BarButton)("_notesClearButton", "Clear")
		Me._notesSpellCheckButton = Item(Of BarButton)("_notesSpellCheckButton", "Spell Check")
		Me._notesAutoSpellCheckCheck = Item(Of BarCheck)("_notesAutoSpellCheckCheck", "Auto Spell Check")
		Me._notesLanguageMenu = Item(Of BarSubMenu)("_notesLanguageMenu", "Language")
		Me._notesLanguageDownloadButton = Item(Of BarButton)("_notesLanguageDownloadButton", "Language Download")
		Me._notesLanguageEnglishCheck = Item(Of BarCheck)("_notesLanguageEnglishCheck", "Language English")
		Me._systrayMenuShowButton = Item(Of BarButton)("_systrayMenuShowButton", "Show")
		Me._systrayMenuAddButton = Item(Of BarButton)("_systrayMenuAddButton", "Add")
		Me._systrayMenuAddMultiButton = Item(Of BarButton)("_systrayMenuAddMultiButton", "Add Multi")
		Me._systrayMenuOptionsButton = Item(Of BarButton)("_systrayMenuOptionsButton", "Options")
		Me._systrayMenuHelpButton = Item(Of BarButton)("_systrayMenuHelpButton", "Help")
		Me._systrayMenuAboutButton = Item(Of BarButton)("_systrayMenuAboutButton", "About")
		Me._systrayMenuExitButton = Item(Of BarButton)("_systrayMenuExitButton", "Exit")
		Me._newDatabaseRibbonButton = Item(Of BarButton)("_newDatabaseRibbonButton", "New Database")
		Me._multiHideUntilButton = Item(Of BarButton)("_multiHideUntilButton", "Multi Hide Until")
		Me._addMultipleSubtasksMenu = Item(Of BarButton)("_addMultipleSubtasksMenu", "Add Multiple Subtasks")
		Me._filterSubtasksCheck = Item(Of BarCheck)("_filterSubtasksCheck", "Filter Subtasks")
		Me._addSubtaskButton = Item(Of BarButton)("_addSubtaskButton", "Add Subtask")
		Me._addMultipleTasksButton = Item(Of BarButton)("_addMultipleTasksButton", "Add Multiple Tasks")
		Me._markTaskDoneButton = Item(Of BarButton)("_markTaskDoneButton", "Mark Task Done")
		Me._deleteTaskButton = Item(Of BarButton)("_deleteTaskButton", "Delete Task")
		Me._skinSilverButton = Item(Of BarButton)("_skinSilverButton", "Skin Silver")
		Me._skinWin7Button = Item(Of BarButton)("_skinWin7Button", "Skin Win 7")
		Me._skinMetroDarkGrayButton = Item(Of BarButton)("_skinMetroDarkGrayButton", "Skin Metro Dark Gray")
		Me._skinDefaultButton = Item(Of BarButton)("_skinDefaultButton", "Skin Default")
		Me._moveTaskLeftButton = Item(Of BarButton)("_moveTaskLeftButton", "Move Task Left")
		Me._moveTaskUpButton = Item(Of BarButton)("_moveTaskUpButton", "Move Task Up")
		Me._emailTaskButton = Item(Of BarButton)("_emailTaskButton", "Email Task")
		Me._taskTimerButton = Item(Of BarButton)("_taskTimerButton", "Task Timer")
		Me._filterButton = Item(Of BarButton)("_filterButton", "Filter")
		Me._copyButton = Item(Of BarButton)("_copyButton", "Copy")
		Me._pasteButton = Item(Of BarButton)("_pasteButton", "Paste")
		Me._redoButton = Item(Of BarButton)("_redoButton", "Redo")
		Me._selectButton = Item(Of BarButton)("_selectButton", "Select")
		Me._addToDoListButton = Item(Of BarButton)("_addToDoListButton", "Add To-Do List")
		Me._addSubMemoButton = Item(Of BarButton)("_addSubMemoButton", "Add Sub Memo")
		Me._editTreeItemButton = Item(Of BarButton)("_editTreeItemButton", "Edit Tree Item")
		Me._deleteTreeItemButton = Item(Of BarButton)("_deleteTreeItemButton", "Delete Tree Item")
		Me._moveTreeItemRightButton = Item(Of BarButton)("_moveTreeItemRightButton", "Move Tree Item Right")
		Me._moveTreeItemUpButton = Item(Of BarButton)("_moveTreeItemUpButton", "Move Tree Item Up")
		Me._moveTreeItemDownButton = Item(Of BarButton)("_moveTreeItemDownButton", "Move Tree Item Down")
		Me._treeCollapseAllButton = Item(Of BarButton)("_treeCollapseAllButton", "Tree Collapse All")
		Me._treeAZSortButton = Item(Of BarButton)("_treeAZSortButton", "Tree AZ Sort")
		Me._treeCustomizeButton = Item(Of BarButton)("_treeCustomizeButton", "Tree Customize")
		Me._disableHideUntilButton = Item(Of BarButton)("_disableHideUntilButton", "Disable Hide Until")
		Me._cleanDoneTasksButton = Item(Of BarButton)("_cleanDoneTasksButton", "Clean Done Tasks")
		Me._showTreeButton = Item(Of BarButton)("_showTreeButton", "Show Tree")
		Me._showCalendarPanelButton = Item(Of BarButton)("_showCalendarPanelButton", "Show Calendar Panel")
		Me._showTaskViewHeaderButton = Item(Of BarButton)("_showTaskViewHeaderButton", "Show Task View Header")
		Me._showNotesPanelButton = Item(Of BarButton)("_showNotesPanelButton", "Show Notes Panel")
		Me._managePrioritiesButton = Item(Of BarButton)("_managePrioritiesButton", "Manage Priorities")
		Me._manageTypesButton = Item(Of BarButton)("_manageTypesButton", "Manage Types")
		Me._manageStatusesButton = Item(Of BarButton)("_manageStatusesButton", "Manage Statuses")
		Me._manageContactsButton = Item(Of BarButton)("_manageContactsButton", "Manage Contacts")
		Me._manageContextsButton = Item(Of BarButton)("_manageContextsButton", "Manage Contexts")
		Me._manageFiltersButton = Item(Of BarButton)("_manageFiltersButton", "Manage Filters")
		Me._manageColumnsButton = Item(Of BarButton)("_manageColumnsButton", "Manage Columns")
		Me._manageArchivedTasksButton = Item(Of BarButton)("_manageArchivedTasksButton", "Manage Archived Tasks")
		Me._syncButton = Item(Of BarButton)("_syncButton", "Sync")
		Me._syncGuideButton = Item(Of BarButton)("_syncGuideButton", "Guide")
		Me._syncLogOutButton = Item(Of BarButton)("_syncLogOutButton", "Log Out")
		Me._syncUnSyncButton = Item(Of BarButton)("_syncUnSyncButton", "Un Sync")
		Me._helpButton = Item(Of BarButton)("_helpButton", "Help")
		Me._quickStartGuideButton = Item(Of BarButton)("_quickStartGuideButton", "Quick Start Guide")
		Me._hotkeyOverviewButton = Item(Of BarButton)("_hotkeyOverviewButton", "Hotkey Overview")
		Me._contactSupportButton = Item(Of BarButton)("_contactSupportButton", "Contact Support")
		Me._checkForUpdatesButton = Item(Of BarButton)("_checkForUpdatesButton", "Check For Updates")
		Me._enterLicenseCodeButton = Item(Of BarButton)("_enterLicenseCodeButton", "Enter License Code")
		Me._aboutButton = Item(Of BarButton)("_aboutButton", "About")
		Me._resourceFacebookButton = Item(Of BarButton)("_resourceFacebookButton", "Facebook")
		Me._resourceTwitterButton = Item(Of BarButton)("_resourceTwitterButton", "Twitter")
		Me._resourceGooglePlusButton = Item(Of BarButton)("_resourceGooglePlusButton", "Google Plus")
		Me._resourceStdlBlogButton = Item(Of BarButton)("_resourceStdlBlogButton", "Stdl Blog")
		Me._resourceStdlHomepageButton = Item(Of BarButton)("_resourceStdlHomepageButton", "Stdl Homepage")
		Me._resourceGetOrganizedButton = Item(Of BarButton)("_resourceGetOrganizedButton", "Get Organized")
		Me._resourceTelleniaHomepageButton = Item(Of BarButton)("_resourceTelleniaHomepageButton", "Tellenia Homepage")
		Me._selectAllDoneTasksButton = Item(Of BarButton)("_selectAllDoneTasksButton", "Select All Done Tasks")
		Me._selectAllUndoneTasksButton = Item(Of BarButton)("_selectAllUndoneTasksButton", "Select All Undone Tasks")
		Me._invertSelectionButton = Item(Of BarButton)("_invertSelectionButton", "Invert Selection")
		Me._clearSelectionButton = Item(Of BarButton)("_clearSelectionButton", "Clear Selection")
		Me._notesPasteButton = Item(Of BarButton)("_notesPasteButton", "Paste")
		Me._notesCutButton = Item(Of BarButton)("_notesCutButton", "Cut")
		Me._notesCopyButton = Item(Of BarButton)("_notesCopyButton", "Copy")
		Me._notesPasteItem = Item(Of DevExpress.XtraRichEdit.UI.PasteItem)("_notesPasteItem", "Paste")
		Me._notesCutItem = Item(Of DevExpress.XtraRichEdit.UI.CutItem)("_notesCutItem", "Cut")
		Me._notesCopyItem = Item(Of DevExpress.XtraRichEdit.UI.CopyItem)("_notesCopyItem", "Copy")
		Me._notesPasteSpecialItem = Item(Of DevExpress.XtraRichEdit.UI.PasteSpecialItem)("_notesPasteSpecialItem", "Paste Special")
		Me._notesFontNameSizeGroup = Item(Of BarButtonGroup)("_notesFontNameSizeGroup", "Font Name Size Group")
		Me._notesFontNameItem = Item(Of DevExpress.XtraRichEdit.UI.ChangeFontNameItem)("_notesFontNameItem", "Font Name")
		Me._notesFontSizeItem = Item(Of DevExpress.XtraRichEdit.UI.ChangeFontSizeItem)("_notesFontSizeItem", "Font Size")
		Me._notesIncreaseFontSizeItem = Item(Of DevExpress.XtraRichEdit.UI.FontSizeIncreaseItem)("_notesIncreaseFontSizeItem", "Increase Font Size")
		Me._notesDecreaseFontSizeItem = Item(Of DevExpress.XtraRichEdit.UI.FontSizeDecreaseItem)("_notesDecreaseFontSizeItem", "Decrease Font Size")
		Me._notesForeColorItem = Item(Of DevExpress.XtraRichEdit.UI.ChangeFontColorItem)("_notesForeColorItem", "Fore Color")
		Me._notesBackColorItem = Item(Of DevExpress.XtraRichEdit.UI.ChangeFontBackColorItem)("_notesBackColorItem", "Back Color")
		Me._notesStylesGalleryItem = Item(Of DevExpress.XtraRichEdit.UI.GalleryChangeStyleItem)("_notesStylesGalleryItem", "Styles Gallery")
		Me._notesBoldButton = Item(Of BarButton)("_notesBoldButton", "Bold")
		Me._notesItalicButton = Item(Of BarButton)("_notesItalicButton", "Italic")
		Me._notesUnderlineButton = Item(Of BarButton)("_notesUnderlineButton", "Underline")
		Me._notesStrikeThroughButton = Item(Of BarButton)("_notesStrikeThroughButton", "Strike Through")
		Me._notesFontStylesGroup = Item(Of BarButtonGroup)("_notesFontStylesGroup", "Font Styles Group")
		Me._notesListButton = Item(Of BarButton)("_notesListButton", "List")
		Me._notesNumberedListButton = Item(Of BarButton)("_notesNumberedListButton", "Numbered List")
		Me._notesMultiLevelListButton = Item(Of BarButton)("_notesMultiLevelListButton", "Multi Level List")
		Me._notesListsGroup = Item(Of BarButtonGroup)("_notesListsGroup", "Lists Group")
		Me._notesInsertDateTimeButtonRibbon = Item(Of BarButton)("_notesInsertDateTimeButtonRibbon", "Insert Date Time Button Ribbon")
		Me._notesInsertSeparatorButton = Item(Of BarButton)("_notesInsertSeparatorButton", "Insert Separator")
		Me._notesInsertImageButton = Item(Of BarButton)("_notesInsertImageButton", "Insert Image")
		Me._notesParagraphAlignmentGroup = Item(Of BarButtonGroup)("_notesParagraphAlignmentGroup", "Alignment Group")
		Me._notesAlignLeftButton = Item(Of BarButton)("_notesAlignLeftButton", "Align Left")
		Me._notesAlignCenterButton = Item(Of BarButton)("_notesAlignCenterButton", "Align Center")
		Me._notesAlignRightButton = Item(Of BarButton)("_notesAlignRightButton", "Align Right")
		Me._notesIndentButton = Item(Of BarButton)("_notesIndentButton", "Indent")
		Me._notesOutdentButton = Item(Of BarButton)("_notesOutdentButton", "Outdent")
		Me._notesIndentOutdentGroup = Item(Of BarButtonGroup)("_notesIndentOutdentGroup", "Indent Outdent Group")
		Me._notesHyperlinkButton = Item(Of BarButton)("_notesHyperlinkButton", "Hyperlink")
		Me._notesSpellcheckRibbonButton = Item(Of BarButton)("_notesSpellcheckRibbonButton", "Spellcheck")
		Me._attachmentsRenameButton = Item(Of BarButton)("_attachmentsRenameButton", "Rename")
		Me._attachmentsSaveAsButton = Item(Of BarButton)("_attachmentsSaveAsButton", "Save As")
		Me._attachmentsOpenLocationButton = Item(Of BarButton)("_attachmentsOpenLocationButton", "Open Location")
		Me._attachmentsCutButton = Item(Of BarButton)("_attachmentsCutButton", "Cut")
		Me._attachmentsCopyButton = Item(Of BarButton)("_attachmentsCopyButton", "Copy")
		Me._attachmentsDeleteButton = Item(Of BarButton)("_attachmentsDeleteButton", "Delete")
		Me._attachmentsViewIconsButton = Item(Of BarButton)("_attachmentsViewIconsButton", "View Icons")
		Me._attachmentsViewDetailsButton = Item(Of BarButton)("_attachmentsViewDetailsButton", "View Details")
		Me._attachmentsMakeEmbeddedButton = Item(Of BarButton)("_attachmentsMakeEmbeddedButton", "Make Embedded")
		Me._optionsButton = Item(Of BarButton)("_optionsButton", "Options")
		Me._printOrExportRibbonButton = Item(Of BarButton)("_printOrExportRibbonButton", "Print Or Export")
		Me._printOrExportSelectedTasksButton = Item(Of BarButton)("_printOrExportSelectedTasksButton", "Print Or Export Selected Tasks")
		Me._attachmentsPanelAlwaysShowItem = Item(Of BarButtonItem)("_attachmentsPanelAlwaysShowItem", "Panel Always Show")
		Me._attachmentsPanelHideIfEmptyItem = Item(Of BarButtonItem)("_attachmentsPanelHideIfEmptyItem", "Panel Hide If Empty")
		Me._attachmentsPanelAlwaysHideItem = Item(Of BarButtonItem)("_attachmentsPanelAlwaysHideItem", "Panel Always Hide")
		Me._cutTreeItem = Item(Of BarButtonItem)("_cutTreeItem", "Cut Tree")
		Me._copyTreeItem = Item(Of BarButtonItem)("_copyTreeItem", "Copy Tree")
		Me._pasteTreeItem = Item(Of BarButtonItem)("_pasteTreeItem", "Paste Tree")
		Me._addAttachmentFileShortcutItem = Item(Of BarButtonItem)("_addAttachmentFileShortcutItem", "Add Attachment File Shortcut")
		Me._addAttachmentFolderItem = Item(Of BarButtonItem)("_addAttachmentFolderItem", "Add Attachment Folder")
		Me._addAttachmentEmailAddressItem = Item(Of BarButtonItem)("_addAttachmentEmailAddressItem", "Add Attachment Email Address")
		Me._addAttachmentPasteItem = Item(Of BarButtonItem)("_addAttachmentPasteItem", "Add Attachment Paste")
		Me._optionsMenuItem = Item(Of BarButtonItem)("_optionsMenuItem", "Options Menu")
		Me._addSpreadsheetButton = Item(Of BarButtonItem)("_addSpreadsheetButton", "Add Spreadsheet")
		Me._addSubSpreadsheetButton = Item(Of BarButtonItem)("_addSubSpreadsheetButton", "Add Sub Spreadsheet")
		Me._spreadsheetPasteButton = Item(Of BarButton)("_spreadsheetPasteButton", "Paste")
		Me._spreadsheetCopyButton = Item(Of BarButton)("_spreadsheetCopyButton", "Copy")
		Me._spreadsheetIncreaseFontSizeItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetIncreaseFontSizeItem", "Increase Font Size")
		Me._spreadsheetDecreaseFontSizeItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetDecreaseFontSizeItem", "Decrease Font Size")
		Me._spreadsheetFontStylesGroup = Item(Of BarButtonGroup)("_spreadsheetFontStylesGroup", "Font Styles Group")
		Me._spreadsheetItalicItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_spreadsheetItalicItem", "Italic")
		Me._spreadsheetUnderlineItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_spreadsheetUnderlineItem", "Underline")
		Me._spreadsheetBordersSubItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_spreadsheetBordersSubItem", "Borders Sub")
		Me._spreadsheetBorderItem7 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetBorderItem7", "Border 7")
		Me._spreadsheetBorderItem8 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetBorderItem8", "Border 8")
		Me._spreadsheetBorderItem11 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetBorderItem11", "Border 11")
		Me._spreadsheetBorderItem12 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetBorderItem12", "Border 12")
		Me._spreadsheetBorderItem13 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetBorderItem13", "Border 13")
		Me._spreadsheetBorderItem14 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetBorderItem14", "Border 14")
		Me._spreadsheetBorderItem16 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetBorderItem16", "Border 16")
		Me._spreadsheetBorderItem17 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetBorderItem17", "Border 17")
		Me._spreadsheetBorderItem18 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetBorderItem18", "Border 18")
		Me._spreadsheetBorderItem19 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetBorderItem19", "Border 19")
		Me._borderLineColorItem = Item(Of DevExpress.XtraSpreadsheet.UI.ChangeBorderLineColorItem)("_borderLineColorItem", "Border Line Color")
		Me._borderLineStyleItem = Item(Of DevExpress.XtraSpreadsheet.UI.ChangeBorderLineStyleItem)("_borderLineStyleItem", "Border Line Style")
		Me._spreadsheetColorsGroup = Item(Of BarButtonGroup)("_spreadsheetColorsGroup", "Colors Group")
		Me._cellFillColorItem = Item(Of DevExpress.XtraSpreadsheet.UI.ChangeCellFillColorItem)("_cellFillColorItem", "Cell Fill Color")
		Me._spreadsheetFontColorItem = Item(Of DevExpress.XtraSpreadsheet.UI.ChangeFontColorItem)("_spreadsheetFontColorItem", "Font Color")
		Me._spreadsheetVerticalAlignmentGroup = Item(Of BarButtonGroup)("_spreadsheetVerticalAlignmentGroup", "Vertical Alignment Group")
		Me._alignTopItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_alignTopItem", "Align Top")
		Me._alignMiddleItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_alignMiddleItem", "Align Middle")
		Me._alignBottomItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_alignBottomItem", "Align Bottom")
		Me._alignLeftItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_alignLeftItem", "Align Left")
		Me._alignCenterItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_alignCenterItem", "Align Center")
		Me._alignRightItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_alignRightItem", "Align Right")
		Me._decreaseIndentItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_decreaseIndentItem", "Decrease Indent")
		Me._increaseIndentItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_increaseIndentItem", "Increase Indent")
		Me._wrapTextItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_wrapTextItem", "Wrap Text")
		Me._mergeCellsDropDown = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_mergeCellsDropDown", "Merge Cells Drop Down")
		Me._spreadsheetCheckItem12 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_spreadsheetCheckItem12", "Option 12")
		Me._spreadsheetButtonItem22 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem22", "Command 22")
		Me._spreadsheetButtonItem23 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem23", "Command 23")
		Me._spreadsheetButtonItem24 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem24", "Command 24")
		Me._cellFormattingGroup = Item(Of BarButtonGroup)("_cellFormattingGroup", "Cell Formatting Group")
		Me._formatAccountingSubItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_formatAccountingSubItem", "Format Accounting Sub")
		Me._spreadsheetButtonItem25 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem25", "Command 25")
		Me._spreadsheetButtonItem26 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem26", "Command 26")
		Me._spreadsheetButtonItem27 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem27", "Command 27")
		Me._spreadsheetButtonItem28 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem28", "Command 28")
		Me._spreadsheetButtonItem29 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem29", "Command 29")
		Me._formatPercentItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_formatPercentItem", "Format Percent")
		Me._formatCommaItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_formatCommaItem", "Format Comma")
		Me._decimalPlacesGroup = Item(Of BarButtonGroup)("_decimalPlacesGroup", "Decimal Places Group")
		Me._decimalPlacesLessItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_decimalPlacesLessItem", "Decimal Places Less")
		Me._decimalPlacesMoreItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_decimalPlacesMoreItem", "Decimal Places More")
		Me._insertCellsSubItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_insertCellsSubItem", "Insert Cells Sub")
		Me._spreadsheetButtonItem34 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem34", "Command 34")
		Me._spreadsheetButtonItem35 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem35", "Command 35")
		Me._spreadsheetButtonItem36 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem36", "Command 36")
		Me._deleteCellsSubItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_deleteCellsSubItem", "Delete Cells Sub")
		Me._spreadsheetButtonItem37 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem37", "Command 37")
		Me._spreadsheetButtonItem38 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem38", "Command 38")
		Me._spreadsheetButtonItem39 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem39", "Command 39")
		Me._formatSubItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_formatSubItem", "Format Sub")
		Me._spreadsheetButtonItem40 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem40", "Command 40")
		Me._spreadsheetButtonItem41 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem41", "Command 41")
		Me._spreadsheetSubItem7 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_spreadsheetSubItem7", "Commands 7")
		Me._spreadsheetButtonItem42 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem42", "Command 42")
		Me._spreadsheetButtonItem43 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem43", "Command 43")
		Me._spreadsheetButtonItem44 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem44", "Command 44")
		Me._spreadsheetButtonItem45 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem45", "Command 45")
		Me._spreadsheetButtonItem46 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem46", "Command 46")
		Me._spreadsheetButtonItem47 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem47", "Command 47")
		Me._spreadsheetButtonItem48 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem48", "Command 48")
		Me._autoSumSubItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_autoSumSubItem", "Auto Sum Sub")
		Me._spreadsheetButtonItem49 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem49", "Command 49")
		Me._spreadsheetButtonItem50 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem50", "Command 50")
		Me._spreadsheetButtonItem51 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem51", "Command 51")
		Me._spreadsheetButtonItem52 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem52", "Command 52")
		Me._spreadsheetButtonItem53 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem53", "Command 53")
		Me._fillSubItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_fillSubItem", "Fill Sub")
		Me._spreadsheetButtonItem54 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem54", "Command 54")
		Me._spreadsheetButtonItem55 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem55", "Command 55")
		Me._spreadsheetButtonItem56 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem56", "Command 56")
		Me._spreadsheetButtonItem57 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem57", "Command 57")
		Me._spreadsheetButtonItem58 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem58", "Command 58")
		Me._spreadsheetButtonItem60 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem60", "Command 60")
		Me._importSpreadsheetButton = Item(Of BarButtonItem)("_importSpreadsheetButton", "Import Spreadsheet")
		Me._exportSpreadsheetButton = Item(Of BarButtonItem)("_exportSpreadsheetButton", "Export Spreadsheet")
		Me._printSpreadsheetMenuButton = Item(Of BarButtonItem)("_printSpreadsheetMenuButton", "Print Spreadsheet Menu")
		Me._gridlinesCheckItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_gridlinesCheckItem", "Gridlines Check")
		Me._headingsCheckItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_headingsCheckItem", "Headings Check")
		Me._zoomOutItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_zoomOutItem", "Zoom Out")
		Me._zoomInItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_zoomInItem", "Zoom In")
		Me._zoom100Item = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_zoom100Item", "Zoom 100")
		Me._spreadsheetButtonItem4 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem4", "Command 4")
		Me._spreadsheetButtonItem20 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem20", "Command 20")
		Me._spreadsheetButtonItem21 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem21", "Command 21")
		Me._spreadsheetButtonItem64 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem64", "Command 64")
		Me._printSpreadsheetItem = Item(Of BarButtonItem)("_printSpreadsheetItem", "Print Spreadsheet")
		Me._printPreviewSpreadsheetItem = Item(Of BarButtonItem)("_printPreviewSpreadsheetItem", "Print Preview Spreadsheet")
		Me._quickPrintSpreadsheetItem = Item(Of BarButtonItem)("_quickPrintSpreadsheetItem", "Quick Print Spreadsheet")
		Me._insertDateTimeSpreadsheetButton = Item(Of BarButtonItem)("_insertDateTimeSpreadsheetButton", "Insert Date Time Spreadsheet")
		Me._insertImageSpreadsheetButton = Item(Of BarButtonItem)("_insertImageSpreadsheetButton", "Insert Image Spreadsheet")
		Me._insertHyperlinkSpreadsheetButton = Item(Of BarButtonItem)("_insertHyperlinkSpreadsheetButton", "Insert Hyperlink Spreadsheet")
		Me._insertDateAndTimeMenuItem = Item(Of BarButtonItem)("_insertDateAndTimeMenuItem", "Insert Date And Time Menu")
		Me._insertDateMenuItem = Item(Of BarButtonItem)("_insertDateMenuItem", "Insert Date Menu")
		Me._insertTimeMenuItem = Item(Of BarButtonItem)("_insertTimeMenuItem", "Insert Time Menu")
		Me._insertLongDateMenuItem = Item(Of BarButtonItem)("_insertLongDateMenuItem", "Insert Long Date Menu")
		Me._insertLongDateAndTimeMenuItem = Item(Of BarButtonItem)("_insertLongDateAndTimeMenuItem", "Insert Long Date And Time Menu")
		Me._spreadsheetIndentOutdentGroup = Item(Of BarButtonGroup)("_spreadsheetIndentOutdentGroup", "Indent Outdent Group")
		Me._notesFontColorsGroup = Item(Of BarButtonGroup)("_notesFontColorsGroup", "Font Colors Group")
		Me._notesInsertTableGroup = Item(Of BarButtonGroup)("_notesInsertTableGroup", "Insert Table Group")
		Me._notesFullScreenItem = Item(Of BarButtonItem)("_notesFullScreenItem", "Full Screen")
		Me._taskStickyNoteButton = Item(Of BarButton)("_taskStickyNoteButton", "Task Sticky Note")
		Me._stickyNoteCreateItem = Item(Of BarButtonItem)("_stickyNoteCreateItem", "Sticky Note Create")
		Me._stickyNoteHideAllItem = Item(Of BarButtonItem)("_stickyNoteHideAllItem", "Sticky Note Hide All")
		Me._stickyNoteUnhideAllItem = Item(Of BarButtonItem)("_stickyNoteUnhideAllItem", "Sticky Note Unhide All")
		Me._stickyNoteMakeAllAlwaysOnTopItem = Item(Of BarButtonItem)("_stickyNoteMakeAllAlwaysOnTopItem", "Sticky Note Make All Always On Top")
		Me._stickyNoteMakeAllNotAlwaysOnTopItem = Item(Of BarButtonItem)("_stickyNoteMakeAllNotAlwaysOnTopItem", "Sticky Note Make All Not Always On Top")
		Me._stickyNoteCloseAllItem = Item(Of BarButtonItem)("_stickyNoteCloseAllItem", "Sticky Note Close All")
		Me._stickyNoteCloseItem = Item(Of BarButtonItem)("_stickyNoteCloseItem", "Sticky Note Close")
		Me._startCustomTimerItem = Item(Of BarButtonItem)("_startCustomTimerItem", "Start Custom Timer")
		Me._upgradeToSubscriptionItem = Item(Of BarButtonItem)("_upgradeToSubscriptionItem", "Upgrade To Subscription")
		Me._headerUpgradeToSubscriptionGroup = Item(Of BarButtonGroup)("_headerUpgradeToSubscriptionGroup", "Header Upgrade To Subscription Group")
		Me._syncStateItem = Item(Of BarStaticItem)("_syncStateItem", "State")
		Me._headerSyncStateGroup = Item(Of BarButtonGroup)("_headerSyncStateGroup", "Header Sync State Group")
		Me._notesAdvancedPagesLayoutItem = Item(Of BarButtonItem)("_notesAdvancedPagesLayoutItem", "Advanced Pages Layout")
		Me._changeNumberFormatItem = Item(Of DevExpress.XtraSpreadsheet.UI.ChangeNumberFormatItem)("_changeNumberFormatItem", "Change Number Format")
		Me._conditionalFormattingSubItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_conditionalFormattingSubItem", "Conditional Formatting Sub")
		Me._spreadsheetSubItem4 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_spreadsheetSubItem4", "Commands 4")
		Me._spreadsheetButtonItem69 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem69", "Command 69")
		Me._spreadsheetButtonItem70 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem70", "Command 70")
		Me._spreadsheetButtonItem71 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem71", "Command 71")
		Me._spreadsheetButtonItem72 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem72", "Command 72")
		Me._spreadsheetButtonItem73 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem73", "Command 73")
		Me._spreadsheetButtonItem74 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem74", "Command 74")
		Me._spreadsheetButtonItem75 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem75", "Command 75")
		Me._spreadsheetSubItem5 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_spreadsheetSubItem5", "Commands 5")
		Me._spreadsheetButtonItem76 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem76", "Command 76")
		Me._spreadsheetButtonItem77 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem77", "Command 77")
		Me._spreadsheetButtonItem78 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem78", "Command 78")
		Me._spreadsheetButtonItem79 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem79", "Command 79")
		Me._spreadsheetButtonItem80 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem80", "Command 80")
		Me._spreadsheetButtonItem81 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem81", "Command 81")
		Me._spreadsheetButtonGalleryItem1 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonGalleryDropDownItem)("_spreadsheetButtonGalleryItem1", "Gallery 1")
		Me._spreadsheetButtonGalleryItem2 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonGalleryDropDownItem)("_spreadsheetButtonGalleryItem2", "Gallery 2")
		Me._spreadsheetButtonGalleryItem3 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonGalleryDropDownItem)("_spreadsheetButtonGalleryItem3", "Gallery 3")
		Me._spreadsheetSubItem6 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_spreadsheetSubItem6", "Commands 6")
		Me._spreadsheetButtonItem82 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem82", "Command 82")
		Me._spreadsheetButtonItem83 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem83", "Command 83")
		Me._spreadsheetButtonItem85 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem85", "Command 85")
		Me._formatAsTableGalleryItem = Item(Of DevExpress.XtraSpreadsheet.UI.GalleryFormatAsTableItem)("_formatAsTableGalleryItem", "Format As Table Gallery")
		Me._buyButton = Item(Of BarButton)("_buyButton", "Buy")
		Me._downloadStdlForDtdlButton = Item(Of BarButton)("_downloadStdlForDtdlButton", "Download Stdl For Dtdl")
		Me._syncManageSyncItem = Item(Of BarButtonItem)("_syncManageSyncItem", "Manage Sync")
		Me._debugExportPushPayloadItem = Item(Of BarButtonItem)("_debugExportPushPayloadItem", "Export Push Payload")
		Me._debugSyncExportAllItem = Item(Of BarButtonItem)("_debugSyncExportAllItem", "Export All")
		Me._editTaskItem = Item(Of BarButtonItem)("_editTaskItem", "Edit Task")
		Me._notesAdvancedSimpleLayoutItem = Item(Of BarButtonItem)("_notesAdvancedSimpleLayoutItem", "Advanced Simple Layout")
		Me._notesAdvancedPagesRulersItem = Item(Of BarButtonItem)("_notesAdvancedPagesRulersItem", "Advanced Pages Rulers")
		Me._disableAutoSyncCheckItem = Item(Of BarCheckItem)("_disableAutoSyncCheckItem", "Disable Auto Sync Check")
		Me._sortAZButton = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_sortAZButton", "Sort AZ")
		Me._sortZAButton = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_sortZAButton", "Sort ZA")
		Me._spreadsheetButtonItem5 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem5", "Command 5")
		Me._spreadsheetButtonItem6 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem6", "Command 6")
		Me._spreadsheetSubItem2 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_spreadsheetSubItem2", "Commands 2")
		Me._spreadsheetSubItem3 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_spreadsheetSubItem3", "Commands 3")
		Me._spreadsheetCheckItem1 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_spreadsheetCheckItem1", "Option 1")
		Me._spreadsheetCheckItem2 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_spreadsheetCheckItem2", "Option 2")
		Me._spreadsheetCheckItem3 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_spreadsheetCheckItem3", "Option 3")
		Me._spreadsheetSubItem8 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_spreadsheetSubItem8", "Commands 8")
		Me._spreadsheetCheckItem4 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_spreadsheetCheckItem4", "Option 4")
		Me._spreadsheetCheckItem7 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarCheckItem)("_spreadsheetCheckItem7", "Option 7")
		Me._pageSetupPaperKindItem = Item(Of DevExpress.XtraSpreadsheet.UI.PageSetupPaperKindItem)("_pageSetupPaperKindItem", "Page Setup Paper Kind")
		Me._spreadsheetButtonItem62 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem62", "Command 62")
		Me._spreadsheetButtonItem63 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem63", "Command 63")
		Me._spreadsheetButtonItem65 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem65", "Command 65")
		Me._spreadsheetButtonItem66 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem66", "Command 66")
		Me._spreadsheetButtonItem32 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem32", "Command 32")
		Me._spreadsheetButtonItem33 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem33", "Command 33")
		Me._spreadsheetButtonItem59 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem59", "Command 59")
		Me._spreadsheetButtonItem61 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem61", "Command 61")
		Me._clearSpreadsheetSubItem = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarSubItem)("_clearSpreadsheetSubItem", "Clear Spreadsheet Sub")
		Me._spreadsheetButtonItem87 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem87", "Command 87")
		Me._spreadsheetButtonItem31 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem31", "Command 31")
		Me._spreadsheetButtonItem67 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem67", "Command 67")
		Me._spreadsheetButtonItem68 = Item(Of DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandBarButtonItem)("_spreadsheetButtonItem68", "Command 68")
		Me._debugDeleteAllStoragesItem = Item(Of BarButtonItem)("_debugDeleteAllStoragesItem", "Delete All Storages")
		Me._syncWebAppItem = Item(Of BarButtonItem)("_syncWebAppItem", "Web App")
		Me._spreadsheetFindItem = Item(Of BarButtonItem)("_spreadsheetFindItem", "Find")
		Me._spreadsheetReplaceItem = Item(Of BarButtonItem)("_spreadsheetReplaceItem", "Replace")
		Me._metaProductivityButton = Item(Of BarButtonItem)("_metaProductivityButton", "Meta Productivity")
		Me._syncIOSAppItem = Item(Of BarButtonItem)("_syncIOSAppItem", "IOS App")
		Me._syncAndroidAppItem = Item(Of BarButtonItem)("_syncAndroidAppItem", "Android App")
		Me._openCloudDatabaseItem = Item(Of BarButtonItem)("_openCloudDatabaseItem", "Open Cloud Database")
		Me._viewGridItem = Item(Of BarButtonItem)("_viewGridItem", "View Grid")
		Me._viewDayItem = Item(Of BarButtonItem)("_viewDayItem", "View Day")
		Me._viewWorkWeekItem = Item(Of BarButtonItem)("_viewWorkWeekItem", "View Work Week")
		Me._viewWeekItem = Item(Of BarButtonItem)("_viewWeekItem", "View Week")
		Me._viewMonthItem = Item(Of BarButtonItem)("_viewMonthItem", "View Month")
		Me._viewTimelineItem = Item(Of BarButtonItem)("_viewTimelineItem", "View Timeline")
		Me._goToTodayItem = Item(Of BarButtonItem)("_goToTodayItem", "Go To Today")
		Me._zoomInActionItem = Item(Of BarButtonItem)("_zoomInActionItem", "Zoom In Action")
		Me._zoomOutActionItem = Item(Of BarButtonItem)("_zoomOutActionItem", "Zoom Out Action")
		Me._backwardItem = Item(Of BarButtonItem)("_backwardItem", "Backward")
		Me._forwardItem = Item(Of BarButtonItem)("_forwardItem", "Forward")
		Me._enableSchedulerItem = Item(Of BarButtonItem)("_enableSchedulerItem", "Enable Scheduler")
		Me._closeSchedulerItem = Item(Of BarButtonItem)("_closeSchedulerItem", "Close Scheduler")
		Me._groupByAssigneeItem = Item(Of BarButtonItem)("_groupByAssigneeItem", "Group By Assignee")
		Me._showWorkTimeOnlyItem = Item(Of BarButtonItem)("_showWorkTimeOnlyItem", "Show Work Time Only")
		Me._compressWeekendItem = Item(Of BarButtonItem)("_compressWeekendItem", "Compress Weekend")
		Me._viewAgendaItem = Item(Of BarButtonItem)("_viewAgendaItem", "View Agenda")
		Me._taskViewContainer = New Panel() With {.Name = "_taskViewContainer"}
		Me._notesContainer = New Panel() With {.Name = "_notesContainer"}
		Me._verticalSplitter = New Splitter() With {.Name = "_verticalSplitter"}
		Me._notesEditor = New NoteEditor() With {.Name = "_notesEditor"}
		Me._attachmentsPanel = New Panel() With {.Name = "_attachmentsPanel"}
		Me._attachmentNameColumn = New BetterListViewColumnHeader() With {.Name = "_attachmentNameColumn"}
		Me._attachmentTypeColumn = New BetterListViewColumnHeader() With {.Name = "_attachmentTypeColumn"}
		Me._attachmentDetailsColumn = New BetterListViewColumnHeader() With {.Name = "_attachmentDetailsColumn"}
		Me._attachmentCreationDateColumn = New BetterListViewColumnHeader() With {.Name = "_attachmentCreationDateColumn"}
		Me._noDatabasePanel = New Panel() With {.Name = "_noDatabasePanel"}
		Me._openDatabaseButton = New Button() With {.Name = "_openDatabaseButton"}
		Me._newDatabaseButton = New Button() With {.Name = "_newDatabaseButton"}
		Me._noDatabaseReasonLabel = New Label() With {.Name = "_noDatabaseReasonLabel"}
		Me._buttonsPanel = New Panel() With {.Name = "_buttonsPanel"}
		Me._trialFormTimer = New Timer(Me.components) With {.Interval = 3000}
		Me._quickStartGuideTimer = New Timer(Me.components) With {.Interval = 3000}
		Me._openingDatabasePanel = New Panel() With {.Name = "_openingDatabasePanel"}
		Me._databaseOpeningLabel = New Label() With {.Name = "_databaseOpeningLabel"}
		Me._openDatabaseTimer = New Timer(Me.components) With {.Interval = 100}
		Me._promoUpgradeTimer = New Timer(Me.components) With {.Interval = 3000}
		Me._calendarSplitter = New Splitter() With {.Name = "_calendarSplitter"}
		Me._treeAndCalendarPanel = New Panel() With {.Name = "_treeAndCalendarPanel"}
		Me._barDockTop = New BarDockControl() With {.Name = "_barDockTop"}
		Me._barDockBottom = New BarDockControl() With {.Name = "_barDockBottom"}
		Me._notesLayoutPanel = New TableLayoutPanel() With {.Name = "_notesLayoutPanel"}
		Me._notesBarDock = New StandaloneBarDockControl() With {.Name = "_notesBarDock"}
		Me._systrayPopupMenu = Menu(Of PopupMenu)("_systrayPopupMenu")
		Me._systrayIcon = New NotifyIcon(Me.components)
		Me._notesInsertPopupMenu = Menu(Of PopupMenu)("_notesInsertPopupMenu")
		Me._notesSpellCheckPopupMenu = Menu(Of PopupMenu)("_notesSpellCheckPopupMenu")
		Me._homePage = New RibbonPage() With {.Name = "_homePage"}
		Me._homeAddGroup = New RibbonPageGroup() With {.Name = "_homeAddGroup"}
		Me._viewPage = New RibbonPage() With {.Name = "_viewPage"}
		Me._viewSkinGroup = New RibbonPageGroup() With {.Name = "_viewSkinGroup"}
		Me._addMultipleTasksPopupMenu = Menu(Of PopupMenu)("_addMultipleTasksPopupMenu")
		Me._homeEditGroup = New RibbonPageGroup() With {.Name = "_homeEditGroup"}
		Me._treeAddGroup = New RibbonPageGroup() With {.Name = "_treeAddGroup"}
		Me._treeItemGroup = New RibbonPageGroup() With {.Name = "_treeItemGroup"}
		Me._treeEditingGroup = New RibbonPageGroup() With {.Name = "_treeEditingGroup"}
		Me._treeAdvancedGroup = New RibbonPageGroup() With {.Name = "_treeAdvancedGroup"}
		Me._viewTasksGroup = New RibbonPageGroup() With {.Name = "_viewTasksGroup"}
		Me._viewShowGroup = New RibbonPageGroup() With {.Name = "_viewShowGroup"}
		Me._viewWindowGroup = New RibbonPageGroup() With {.Name = "_viewWindowGroup"}
		Me._managePage = New RibbonPage() With {.Name = "_managePage"}
		Me._manageManageGroup = New RibbonPageGroup() With {.Name = "_manageManageGroup"}
		Me._syncPage = New RibbonPage() With {.Name = "_syncPage"}
		Me._syncSyncGroup = New RibbonPageGroup() With {.Name = "_syncSyncGroup"}
		Me._syncAdvancedGroup = New RibbonPageGroup() With {.Name = "_syncAdvancedGroup"}
		Me._helpPage = New RibbonPage() With {.Name = "_helpPage"}
		Me._helpHelpGroup = New RibbonPageGroup() With {.Name = "_helpHelpGroup"}
		Me._helpSupportGroup = New RibbonPageGroup() With {.Name = "_helpSupportGroup"}
		Me._helpLicenseGroup = New RibbonPageGroup() With {.Name = "_helpLicenseGroup"}
		Me._helpSocialMediaGroup = New RibbonPageGroup() With {.Name = "_helpSocialMediaGroup"}
		Me._selectTasksPopupMenu = Menu(Of PopupMenu)("_selectTasksPopupMenu")
		Me._timerPopupMenu = Menu(Of PopupMenu)("_timerPopupMenu")
		Me._filePopupMenu = Menu(Of PopupMenu)("_filePopupMenu")
		Me._viewPopupMenu = Menu(Of PopupMenu)("_viewPopupMenu")
		Me._filterPopupMenu = Menu(Of PopupMenu)("_filterPopupMenu")
		Me._notesPage = New RibbonPage() With {.Name = "_notesPage"}
		Me._notesClipboardGroup = New RibbonPageGroup() With {.Name = "_notesClipboardGroup"}
		Me._notesFontGroup = New RibbonPageGroup() With {.Name = "_notesFontGroup"}
		Me._notesStylesGroup = New RibbonPageGroup() With {.Name = "_notesStylesGroup"}
		Me._notesInsertGroup = New RibbonPageGroup() With {.Name = "_notesInsertGroup"}
		Me._notesEditingGroup = New RibbonPageGroup() With {.Name = "_notesEditingGroup"}
		Me._notesFontEdit = New DevExpress.XtraEditors.Repository.RepositoryItemFontEdit()
		Me._notesFontSizeEdit = New DevExpress.XtraRichEdit.Design.RepositoryItemRichEditFontSizeEdit()
		Me._richEditBarController = New DevExpress.XtraRichEdit.UI.RichEditBarController()
		Me._notesBackColorPopupMenu = Menu(Of PopupMenu)("_notesBackColorPopupMenu")
		Me._attachmentsPage = New RibbonPage() With {.Name = "_attachmentsPage"}
		Me._taskPageCategory = New RibbonPageCategory() With {.Name = "_taskPageCategory"}
		Me._taskInfoPanel = New TaskInfoPanel() With {.Name = "_taskInfoPanel"}
		Me._calendarNavigator = New CalendarNavigator() With {.Name = "_calendarNavigator"}
		Me._taskPane = New TaskPaneControl() With {.Name = "_taskPane"}
		Me._attachmentsShowingModePopupMenu = Menu(Of PopupMenu)("_attachmentsShowingModePopupMenu")
		Me._toolTipController = New DevExpress.Utils.ToolTipController(Me.components)
		Me._spreadsheet = New SpreadsheetControl2() With {.Name = "_spreadsheet"}
		Me._spreadsheetWrapPanel = New Panel() With {.Name = "_spreadsheetWrapPanel"}
		Me._spreadsheetGalleryDropDown = Menu(Of GalleryDropDown)("_spreadsheetGalleryDropDown")
		Me._spreadsheetHomePage = New DevExpress.XtraSpreadsheet.UI.HomeRibbonPage() With {.Name = "_spreadsheetHomePage"}
		Me._spreadsheetClipboardGroup = New DevExpress.XtraSpreadsheet.UI.ClipboardRibbonPageGroup() With {.Name = "_spreadsheetClipboardGroup"}
		Me._spreadsheetFontGroup = New DevExpress.XtraSpreadsheet.UI.FontRibbonPageGroup() With {.Name = "_spreadsheetFontGroup"}
		Me._spreadsheetAlignmentGroup = New DevExpress.XtraSpreadsheet.UI.AlignmentRibbonPageGroup() With {.Name = "_spreadsheetAlignmentGroup"}
		Me._spreadsheetNumberGroup = New DevExpress.XtraSpreadsheet.UI.NumberRibbonPageGroup() With {.Name = "_spreadsheetNumberGroup"}
		Me._spreadsheetCellsGroup = New DevExpress.XtraSpreadsheet.UI.CellsRibbonPageGroup() With {.Name = "_spreadsheetCellsGroup"}
		Me._spreadsheetEditingGroup = New DevExpress.XtraSpreadsheet.UI.EditingRibbonPageGroup() With {.Name = "_spreadsheetEditingGroup"}
		Me._spreadsheetBarController = New DevExpress.XtraSpreadsheet.UI.SpreadsheetBarController()
		Me._spreadsheetPrintPopup = Menu(Of PopupMenu)("_spreadsheetPrintPopup")
		Me._spreadsheetInsertGroup = New RibbonPageGroup() With {.Name = "_spreadsheetInsertGroup"}
		Me._spreadsheetInsertDateTimePopupMenu = Menu(Of PopupMenu)("_spreadsheetInsertDateTimePopupMenu")
		Me._stickyNotePopupMenu = Menu(Of PopupMenu)("_stickyNotePopupMenu")
		Me._popupGalleryRepository = New DevExpress.XtraEditors.Repository.RepositoryItemPopupGalleryEdit()
		Me._spreadsheetGalleryItem85 = New DevExpress.XtraSpreadsheet.UI.SpreadsheetCommandGalleryItem()
		Me._commandGalleryDropDown1 = Menu(Of DevExpress.XtraBars.Commands.CommandBarGalleryDropDown)("_commandGalleryDropDown1")
		Me._commandGalleryDropDown2 = Menu(Of DevExpress.XtraBars.Commands.CommandBarGalleryDropDown)("_commandGalleryDropDown2")
		Me._commandGalleryDropDown3 = Menu(Of DevExpress.XtraBars.Commands.CommandBarGalleryDropDown)("_commandGalleryDropDown3")
		Me._commandGalleryDropDown4 = Menu(Of DevExpress.XtraBars.Commands.CommandBarGalleryDropDown)("_commandGalleryDropDown4")
		Me._spreadsheetStylesGroup = New DevExpress.XtraSpreadsheet.UI.StylesRibbonPageGroup() With {.Name = "_spreadsheetStylesGroup"}
		Me._debugPage = New RibbonPage() With {.Name = "_debugPage"}
		Me._debugSyncGroup = New RibbonPageGroup() With {.Name = "_debugSyncGroup"}
		Me._batchEditPopupMenu = Menu(Of PopupMenu)("_batchEditPopupMenu")
		Me._showStickyNotesTimer = New Timer(Me.components) With {.Interval = 1000}
		Me._manageToolsGroup = New RibbonPageGroup() With {.Name = "_manageToolsGroup"}
		Me._spreadsheetSortAndViewPage = New RibbonPage() With {.Name = "_spreadsheetSortAndViewPage"}
		Me._spreadsheetSortGroup = New RibbonPageGroup() With {.Name = "_spreadsheetSortGroup"}
		Me._spreadsheetViewGroup = New RibbonPageGroup() With {.Name = "_spreadsheetViewGroup"}
		Me._spreadsheetZoomGroup = New RibbonPageGroup() With {.Name = "_spreadsheetZoomGroup"}
		Me._spreadsheetPageLayoutGroup = New RibbonPageGroup() With {.Name = "_spreadsheetPageLayoutGroup"}
		Me._saveWindowLocAndPosTimer = New Timer(Me.components) With {.Interval = 1000}
		Me._spreadsheetFindReplaceGroup = New RibbonPageGroup() With {.Name = "_spreadsheetFindReplaceGroup"}
		Me._appsGroup = New RibbonPageGroup() With {.Name = "_appsGroup"}
		Me._schedulerPage = New RibbonPage() With {.Name = "_schedulerPage"}
		Me._schedulerPageCategory = New RibbonPageCategory() With {.Name = "_schedulerPageCategory"}
		Me._closeSchedulerGroup = New RibbonPageGroup() With {.Name = "_closeSchedulerGroup"}
		Me._viewArrangeGroup = New RibbonPageGroup() With {.Name = "_viewArrangeGroup"}
		Me._viewNavigateGroup = New RibbonPageGroup() With {.Name = "_viewNavigateGroup"}
		Me._viewLayoutGroup = New RibbonPageGroup() With {.Name = "_viewLayoutGroup"}
		Me._suspendRefreshHelper = New RefreshSuspender()
		Me._quickAccessMiniToolbar = New RibbonMiniToolbar(Me.components)
		Me._printWebBrowser = New WebBrowser() With {.Name = "_printWebBrowser", .Visible = False}
#End Region

		Me.Controls.Add(Me.pnlNoDatabase)
		Me.Controls.Add(Me.pnlOpeningDatabase)
		Me.Controls.Add(workArea)
		Me.Controls.Add(Me.barDockControlLeft)
		Me.Controls.Add(Me.barDockControlRight)
		Me.Controls.Add(Me.barDockControlBottom)
		Me.Controls.Add(Me.barDockControlTop)
		Me.Controls.Add(Me.RibbonControl)
		Me.Ribbon = Me.RibbonControl
		CType(Me.myBarManager, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()

		Me.AutoScaleMode = AutoScaleMode.Font
		Me.ClientSize = New Size(1100, 720)
		Me.MinimumSize = New Size(640, 480)
		Me.KeyPreview = True
		Me.StartPosition = FormStartPosition.CenterScreen
		Me.Name = "MainForm"
		Me.Text = AppServices.FeatureManager.GetProductName(True, False)

		AddHandler Me.Resize, AddressOf Me.OnMainWindowResize
		AddHandler Me.SizeChanged, AddressOf Me.OnLayoutResized
		AddHandler Me.LocationChanged, AddressOf Me.OnWindowLocationChanged
		AddHandler Me.VisibleChanged, AddressOf Me.OnVisibleChanged
		AddHandler Me.FormClosed, AddressOf Me.OnFormClosedSaveBounds
		AddHandler Me.systray.MouseUp, AddressOf Me.OnTrayIconMouseUp
		AddHandler Me.suspendRefreshContentViewHelper.RefreshRequested, AddressOf Me.RebuildContent
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub

#Region " Layout helpers "

	''' <summary>A bar item with a name and a caption.</summary>
	Private Shared Function Item(Of T As {BarItem, New})(ByVal name As String, ByVal caption As String) As T
		Dim made As New T()
		made.Name = name
		made.Caption = caption
		Return made
	End Function

	''' <summary>A popup menu of the ribbon, disposed with the form.</summary>
	Private Function Menu(Of T As {PopupMenu, New})(ByVal name As String) As T
		Dim made As New T()
		made.Name = name
		' Tying the popup to the ribbon makes it use the ribbon's bar manager, so ribbon items can
		' be linked into it.
		made.Ribbon = Me.RibbonControl
		' Adding it to components ties its lifetime to the form, so Dispose releases it.
		Me.components.Add(made)
		Return made
	End Function

	''' <summary>
	''' Puts items into a menu, sub-menu, button group or ribbon page group, in order; Nothing
	''' makes the next item start a group of its own.
	''' </summary>
	Private Shared Sub Links(ByVal holder As BarLinksHolder, ByVal ParamArray items As BarItem())
		Dim infos As New List(Of LinkPersistInfo)()
		' The flag carries a Nothing forward onto the next real item. Links(menu, A, Nothing, B,
		' C) stores A(False), B(True), C(False). Several Nothings in a row give one separator, and
		' a trailing Nothing is dropped.
		Dim beginGroup As Boolean = False
		For Each linked As BarItem In items
			If linked Is Nothing Then
				beginGroup = True
			Else
				infos.Add(New LinkPersistInfo(linked, beginGroup))
				beginGroup = False
			End If
		Next
		' All links are added in one call, in the order they were given.
		holder.LinksPersistInfo.AddRange(infos.ToArray())
	End Sub

	''' <summary>Makes a button open a popup menu: beside its own click, or instead of it.</summary>
	Private Shared Sub DropDown(ByVal button As BarButtonItem, ByVal menu As PopupMenu, ByVal opensOnlyTheMenu As Boolean)
		button.DropDownControl = menu
		button.ButtonStyle = BarButtonStyle.DropDown
		' True makes any click open only the menu (btnTaskTimer, btnFilter). False keeps the
		' button's own click and leaves the menu on its arrow (btnEditTask).
		button.ActAsDropDown = opensOnlyTheMenu
	End Sub

	''' <summary>Gives an item a tool tip of a title and a text (the code changes both later).</summary>
	Private Shared Sub Tip(ByVal tipped As BarItem, ByVal title As String, ByVal text As String)
		' A new SuperToolTip is made on each call, so no two items share one tip object.
		Dim superTip As New DevExpress.Utils.SuperToolTip()
		superTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = title})
		superTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = text})
		tipped.SuperTip = superTip
	End Sub

	''' <summary>A ribbon page group with its items (see <see cref="Links"/>).</summary>
	Private Shared Function Group(Of T As {RibbonPageGroup, New})(ByVal name As String, ByVal text As String, ByVal ParamArray items As BarItem()) As T
		Dim made As New T()
		made.Name = name
		made.Text = text
		' Links is reused, so Nothing separators work in ribbon groups as they do in menus.
		Links(made, items)
		Return made
	End Function

	''' <summary>A ribbon page with its groups.</summary>
	Private Shared Function Page(Of T As {RibbonPage, New})(ByVal name As String, ByVal text As String, ByVal ParamArray groups As RibbonPageGroup()) As T
		Dim made As New T()
		made.Name = name
		made.Text = text
		' Groups appear on the page in the order they are passed.
		made.Groups.AddRange(groups)
		Return made
	End Function

	''' <summary>A ribbon page category with its pages.</summary>
	Private Shared Function Category(Of T As {RibbonPageCategory, New})(ByVal name As String, ByVal text As String, ByVal ParamArray pages As RibbonPage()) As T
		Dim made As New T()
		made.Name = name
		made.Text = text
		' Pages belong to the category in the order they are passed.
		made.Pages.AddRange(pages)
		Return made
	End Function

#End Region

End Class
