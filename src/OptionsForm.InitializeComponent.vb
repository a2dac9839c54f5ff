Imports ComponentOwl.BetterListView

''' <summary>
''' The controls of the options dialog, laid out plainly: the header on top, the list of option
''' pages on the left (it serves as the dialog's tabs: choosing an entry shows its page, see
''' ShowSelectedOptionPanel), the pages stacked on the right with one shown at a time, and OK and
''' Cancel at the bottom. Each page is a group box of smaller groups whose controls flow from top
''' to bottom.
''' </summary>
Partial Friend Class OptionsForm
	Inherits OptionsFormBase

	''' <summary>
	''' Dispose releases _components, which holds the ToolTip created in InitializeComponent. It
	''' does so only when disposing is True, that is, when called through Dispose rather than from a
	''' finalizer.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso Me._components IsNot Nothing Then
				Me._components.Dispose()
			End If
		Finally
			' This sits in Finally so the base form is still disposed even if disposing the
			' container throws.
			MyBase.Dispose(disposing)
		End Try
	End Sub

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me._components = New System.ComponentModel.Container()
		Me.SuspendLayout()

		Me.ToolTipMain = New ToolTip(Me._components)
		Me.fdFontDialog = New FontDialog()
		Me.cdColorDialog = New ColorDialog()
		Me.ofdReminderSound = New OpenFileDialog() With {.Filter = "Sound files (*.wav)|*.wav|All files (*.*)|*.*"}

#Region " General "
		Me.chkAutomaticallyStartWithWindows = Make(Of CheckBox)("chkAutomaticallyStartWithWindows", "Start automatically with Windows")
		Me.chkMinimized = Make(Of CheckBox)("chkMinimized", "Start minimized")
		Me.chkHideOnWindowsStartup = Make(Of CheckBox)("chkHideOnWindowsStartup", "When Windows starts, keep me hidden")
		Me.gpWindowsStartup = Group("gpWindowsStartup", "Windows startup", Me.chkAutomaticallyStartWithWindows, Me.chkMinimized, Me.chkHideOnWindowsStartup)
		Me.chkCloseButtonHides = Make(Of CheckBox)("chkCloseButtonHides", "The close button hides the main window")
		Me.chkMinimizeButtonHides = Make(Of CheckBox)("chkMinimizeButtonHides", "The minimize button hides the main window")
		Me.chkEscapeHidesSTDL = Make(Of CheckBox)("chkEscapeHidesSTDL", "The Escape key hides the main window")
		Me.gpCloseButton = Group("gpCloseButton", "Hiding the main window", Me.chkCloseButtonHides, Me.chkMinimizeButtonHides, Me.chkEscapeHidesSTDL)
		Me.chkAutomaticUpdates = Make(Of CheckBox)("chkAutomaticUpdates", "Check for updates automatically")
		Me.gpUpdates = Group("gpUpdates", "Updates", Me.chkAutomaticUpdates)
		Me.lblDefaultDatabaseFile = Make(Of Label)("lblDefaultDatabaseFile", String.Empty)
		Me.btnSetCurrent = Make(Of Button)("btnSetCurrent", "Use Current Database")
		Me.gpDefaultDatabase = Group("gpDefaultDatabase", "Default database", Row(Me.lblDefaultDatabaseFile, Me.btnSetCurrent))
		Me.chkLockDatabaseFile = Make(Of CheckBox)("chkLockDatabaseFile", "Open the database file for this program only")
		Me.GroupBox1 = Group("GroupBox1", "Database file access", Me.chkLockDatabaseFile)
		Me.gpGeneral = Page("gpGeneral", "General", Me.gpWindowsStartup, Me.gpCloseButton, Me.gpUpdates, Me.gpDefaultDatabase, Me.GroupBox1)
		Me.gpGeneral.Visible = True
#End Region

#Region " Hotkeys "
		Me.chkUseShowHotkey = Make(Of CheckBox)("chkUseShowHotkey", "Show the program")
		Me.cmbShowHotkeyModifiers = Combo(Of ComboBox)("cmbShowHotkeyModifiers", 110)
		Me.lblAnd = Make(Of Label)("lblAnd", "+")
		Me.cmbShowHotkey = Combo(Of ComboBox)("cmbShowHotkey", 80)
		Me.chkUseAddTaskHotkey = Make(Of CheckBox)("chkUseAddTaskHotkey", "Add a task")
		Me.cmbAddTaskHotkeyModifiers = Combo(Of ComboBox)("cmbAddTaskHotkeyModifiers", 110)
		Me.lblAddTaskHotkeyAnd = Make(Of Label)("lblAddTaskHotkeyAnd", "+")
		Me.cmbAddTaskHotkey = Combo(Of ComboBox)("cmbAddTaskHotkey", 80)
		Me.chkUseCreateTaskFromSelectedTextHotkey = Make(Of CheckBox)("chkUseCreateTaskFromSelectedTextHotkey", "Add a task from the selected text")
		Me.cmbCreateTaskFromSelectedTextHotkeyModifiers = Combo(Of ComboBox)("cmbCreateTaskFromSelectedTextHotkeyModifiers", 110)
		Me.lblCreateTaskFromSelectedTextHotkeyAnd = Make(Of Label)("lblCreateTaskFromSelectedTextHotkeyAnd", "+")
		Me.cmbCreateTaskFromSelectedTextHotkey = Combo(Of ComboBox)("cmbCreateTaskFromSelectedTextHotkey", 80)
		Me.chkUseStickyNotesHotkey = Make(Of CheckBox)("chkUseStickyNotesHotkey", "Show or hide the sticky notes")
		Me.cmbStickyNotesHotkeyModifiers = Combo(Of ComboBox)("cmbStickyNotesHotkeyModifiers", 110)
		Me.lblStickyNotesHotkeyAnd = Make(Of Label)("lblStickyNotesHotkeyAnd", "+")
		Me.cmbStickyNotesHotkey = Combo(Of ComboBox)("cmbStickyNotesHotkey", 80)
		Me.gpGlobalHotkeys = Group("gpGlobalHotkeys", "Global hotkeys",
			Me.chkUseShowHotkey, Row(Me.cmbShowHotkeyModifiers, Me.lblAnd, Me.cmbShowHotkey),
			Me.chkUseAddTaskHotkey, Row(Me.cmbAddTaskHotkeyModifiers, Me.lblAddTaskHotkeyAnd, Me.cmbAddTaskHotkey),
			Me.chkUseCreateTaskFromSelectedTextHotkey, Row(Me.cmbCreateTaskFromSelectedTextHotkeyModifiers, Me.lblCreateTaskFromSelectedTextHotkeyAnd, Me.cmbCreateTaskFromSelectedTextHotkey),
			Me.chkUseStickyNotesHotkey, Row(Me.cmbStickyNotesHotkeyModifiers, Me.lblStickyNotesHotkeyAnd, Me.cmbStickyNotesHotkey))
		Me.chkGlobalHotkeyUseSameToDoListForNewTasks = Make(Of CheckBox)("chkGlobalHotkeyUseSameToDoListForNewTasks", "Add tasks to the same to-do list as new tasks")
		Me.lblGlobalHotkeysToDoList = Make(Of AdvancedLabel)("lblGlobalHotkeysToDoList", "To-do list:")
		Me.linklblGlobalHotkeysToDoList = Make(Of ClickableHeaderLabel)("linklblGlobalHotkeysToDoList", String.Empty)
		Me.gpGlobalHotkeysExtraOptions = Group("gpGlobalHotkeysExtraOptions", "Tasks added with a hotkey", Me.chkGlobalHotkeyUseSameToDoListForNewTasks, Row(Me.lblGlobalHotkeysToDoList, Me.linklblGlobalHotkeysToDoList))
		Me.gpHotkeys = Page("gpHotkeys", "Hotkeys", Me.gpGlobalHotkeys, Me.gpGlobalHotkeysExtraOptions)
#End Region

#Region " New tasks "
		Dim dateDefaults As Object() = {"(None)", "Today", "Tomorrow", "In one week", "In two weeks", "In one month", "In two months", "In six months", "In one year", "Sunday", "Last Sunday"}
		Me.lblNewTasksDueDate = Make(Of AdvancedLabel)("lblNewTasksDueDate", "Due date:")
		Me.cmbNewTasksDueDateDefaultValues = Combo(Of DefaultValueComboBox)("cmbNewTasksDueDateDefaultValues", 180, dateDefaults)
		Me.pnlNewTasksDueDate = LinePanel("pnlNewTasksDueDate", Me.lblNewTasksDueDate, Me.cmbNewTasksDueDateDefaultValues)
		Me.lblNewTasksStartDate = Make(Of AdvancedLabel)("lblNewTasksStartDate", "Start date:")
		Me.cmbNewTasksStartDateDefaultValues = Combo(Of DefaultValueComboBox)("cmbNewTasksStartDateDefaultValues", 180, dateDefaults)
		Me.pnlNewTasksStartDate = LinePanel("pnlNewTasksStartDate", Me.lblNewTasksStartDate, Me.cmbNewTasksStartDateDefaultValues)
		Me.lblNewTasksPriority = Make(Of AdvancedLabel)("lblNewTasksPriority", "Priority:")
		Me.cmbNewTasksPriorityDefaultValue = Combo(Of DefaultValueComboBox)("cmbNewTasksPriorityDefaultValue", 180)
		Me.pnlNewTasksPriority = LinePanel("pnlNewTasksPriority", Me.lblNewTasksPriority, Me.cmbNewTasksPriorityDefaultValue)
		Me.lblNewTasksStatus = Make(Of AdvancedLabel)("lblNewTasksStatus", "Status:")
		Me.cmbNewTasksStatusDefaultValue = Combo(Of DefaultValueComboBox)("cmbNewTasksStatusDefaultValue", 180)
		Me.pnlNewTasksStatus = LinePanel("pnlNewTasksStatus", Me.lblNewTasksStatus, Me.cmbNewTasksStatusDefaultValue)
		Me.lblNewTasksAssignedTo = Make(Of AdvancedLabel)("lblNewTasksAssignedTo", "Assigned to:")
		Me.cmbNewTasksAssignedToDefaultValue = Combo(Of DefaultValueComboBox)("cmbNewTasksAssignedToDefaultValue", 180)
		Me.pnlNewTasksAssignedTo = LinePanel("pnlNewTasksAssignedTo", Me.lblNewTasksAssignedTo, Me.cmbNewTasksAssignedToDefaultValue)
		Me.lblNewTasksType = Make(Of AdvancedLabel)("lblNewTasksType", "Type:")
		Me.cmbNewTasksTypeDefaultValue = Combo(Of DefaultValueComboBox)("cmbNewTasksTypeDefaultValue", 180)
		Me.pnlNewTasksType = LinePanel("pnlNewTasksType", Me.lblNewTasksType, Me.cmbNewTasksTypeDefaultValue)
		Me.lblNewTasksContext = Make(Of AdvancedLabel)("lblNewTasksContext", "Context:")
		Me.cmbNewTasksContextDefaultValue = Combo(Of DefaultValueComboBox)("cmbNewTasksContextDefaultValue", 180)
		Me.pnlNewTasksContext = LinePanel("pnlNewTasksContext", Me.lblNewTasksContext, Me.cmbNewTasksContextDefaultValue)
		Me.lblNewTasksTimeEstimate = Make(Of AdvancedLabel)("lblNewTasksTimeEstimate", "Time estimate:")
		Me.tmbNewTasksTimeEstimateDefaultValue = New DurationTextBox() With {.Name = "tmbNewTasksTimeEstimateDefaultValue", .Size = New Size(180, 22)}
		Me.pnlNewTasksTimeEstimate = LinePanel("pnlNewTasksTimeEstimate", Me.lblNewTasksTimeEstimate, Me.tmbNewTasksTimeEstimateDefaultValue)
		Me.lblNewTasksToDoList = Make(Of AdvancedLabel)("lblNewTasksToDoList", "To-do list:")
		Me.linklblNewTasksToDoList = Make(Of ClickableHeaderLabel)("linklblNewTasksToDoList", String.Empty)
		Me.pnlNewTasksToDoList = LinePanel("pnlNewTasksToDoList", Me.lblNewTasksToDoList, Me.linklblNewTasksToDoList)
		Me.flpNewTasks = Flow("flpNewTasks", FlowDirection.TopDown, Me.pnlNewTasksDueDate, Me.pnlNewTasksStartDate, Me.pnlNewTasksPriority, Me.pnlNewTasksStatus,
			Me.pnlNewTasksAssignedTo, Me.pnlNewTasksType, Me.pnlNewTasksContext, Me.pnlNewTasksTimeEstimate, Me.pnlNewTasksToDoList)
		Me.gpNewTasksDefaultValues = Group("gpNewTasksDefaultValues", "Default values of new tasks", Me.flpNewTasks)
		Me.gpNewTasks = Page("gpNewTasks", "New Tasks", Me.gpNewTasksDefaultValues)
#End Region

#Region " Task view "
		Me.chkTaskViewSingleClickEditing = Make(Of CheckBox)("chkTaskViewSingleClickEditing", "Edit a task's name with a single click")
		Me.chkTaskViewMoveDoneTasks = Make(Of CheckBox)("chkTaskViewMoveDoneTasks", "Move done tasks to the end")
		Me.chkTaskViewKeepDoneTasksSelected = Make(Of CheckBox)("chkTaskViewKeepDoneTasksSelected", "Keep done tasks selected")
		Me.chkTaskViewTwoLineDisplay = Make(Of CheckBox)("chkTaskViewTwoLineDisplay", "Show tasks on two lines")
		Me.chkRollOverDueDate = Make(Of CheckBox)("chkRollOverDueDate", "Roll passed due dates over to today")
		Me.chkTaskViewAutoArchiveEnabled = Make(Of CheckBox)("chkTaskViewAutoArchiveEnabled", "Archive done tasks older than")
		Me.cmbTaskViewAutoArchiveAge = Combo(Of DefaultValueComboBox)("cmbTaskViewAutoArchiveAge", 120)
		Me.gpTaskViewBehavior = Group("gpTaskViewBehavior", "Behavior", Me.chkTaskViewSingleClickEditing, Me.chkTaskViewMoveDoneTasks, Me.chkTaskViewKeepDoneTasksSelected,
			Me.chkTaskViewTwoLineDisplay, Me.chkRollOverDueDate, Row(Me.chkTaskViewAutoArchiveEnabled, Me.cmbTaskViewAutoArchiveAge))
		Me.lblTaskViewFont = Make(Of Label)("lblTaskViewFont", "Font:")
		Me.lblTaskViewFontDetails = Make(Of ClickableHeaderLabel)("lblTaskViewFontDetails", String.Empty)
		Me.btnDefaultTaskViewFont = Make(Of Button)("btnDefaultTaskViewFont", "Default")
		Me.lblTaskViewFontColor = Make(Of Label)("lblTaskViewFontColor", "Text color:")
		Me.lblTaskViewFontColorBox = ColorBox("lblTaskViewFontColorBox")
		Me.lblTaskViewBackgroundColor = Make(Of Label)("lblTaskViewBackgroundColor", "Background:")
		Me.lblTaskViewBackColorBox = ColorBox("lblTaskViewBackColorBox")
		Me.chkTaskViewPercentDoneColorUsed = Make(Of CheckBox)("chkTaskViewPercentDoneColorUsed", "Show % done in color")
		Me.lblTaskViewPercentDoneColorBox = ColorBox("lblTaskViewPercentDoneColorBox")
		Me.chkTaskViewShowGridlines = Make(Of CheckBox)("chkTaskViewShowGridlines", "Show grid lines")
		Me.uiInputStrikeoutDoneTasks = Make(Of CheckBox)("uiInputStrikeoutDoneTasks", "Strike out done tasks")
		Me.chkTaskViewColorDueDatesAndStartDates = Make(Of CheckBox)("chkTaskViewColorDueDatesAndStartDates", "Color due dates and start dates")
		Me.lblTaskViewCustomizeDueDateColors = Make(Of ClickableHeaderLabel)("lblTaskViewCustomizeDueDateColors", "Customize...")
		Me.lblColorTasksBy = Make(Of Label)("lblColorTasksBy", "Color tasks by:")
		Me.chkTaskViewColorTasksByPriority = Make(Of CheckBox)("chkTaskViewColorTasksByPriority", "Priority")
		Me.chkTaskViewColorTasksByType = Make(Of CheckBox)("chkTaskViewColorTasksByType", "Type")
		Me.chkTaskViewColorTasksByStatus = Make(Of CheckBox)("chkTaskViewColorTasksByStatus", "Status")
		Me.chkTaskViewColorTasksByContext = Make(Of CheckBox)("chkTaskViewColorTasksByContext", "Context")
		Me.chkTaskViewColorTasksByAssignedTo = Make(Of CheckBox)("chkTaskViewColorTasksByAssignedTo", "Assigned to")
		Me.uiLayoutColorBy = Flow("uiLayoutColorBy", FlowDirection.LeftToRight, Me.chkTaskViewColorTasksByPriority, Me.chkTaskViewColorTasksByType, Me.chkTaskViewColorTasksByStatus,
			Me.chkTaskViewColorTasksByContext, Me.chkTaskViewColorTasksByAssignedTo)
		Me.gpTaskViewAppearance = Group("gpTaskViewAppearance", "Appearance",
			Row(Me.lblTaskViewFont, Me.lblTaskViewFontDetails, Me.btnDefaultTaskViewFont),
			Row(Me.lblTaskViewFontColor, Me.lblTaskViewFontColorBox, Me.lblTaskViewBackgroundColor, Me.lblTaskViewBackColorBox),
			Row(Me.chkTaskViewPercentDoneColorUsed, Me.lblTaskViewPercentDoneColorBox),
			Me.chkTaskViewShowGridlines, Me.uiInputStrikeoutDoneTasks,
			Row(Me.chkTaskViewColorDueDatesAndStartDates, Me.lblTaskViewCustomizeDueDateColors),
			Me.lblColorTasksBy, Me.uiLayoutColorBy)
		Me.gpTaskView = Page("gpTaskView", "Task View", Me.gpTaskViewBehavior, Me.gpTaskViewAppearance)
#End Region

#Region " Scheduler "
		Me.uiLabelWorkTimeStart = Make(Of Label)("uiLabelWorkTimeStart", "Work time starts at:")
		Me.uiInputWorkTimeStart = TimePicker("uiInputWorkTimeStart")
		Me.uiLabelWorkTimeEnd = Make(Of Label)("uiLabelWorkTimeEnd", "Work time ends at:")
		Me.uiInputWorkTimeEnd = TimePicker("uiInputWorkTimeEnd")
		Me.uiLabelWeekNumbering = Make(Of Label)("uiLabelWeekNumbering", "First week of the year:")
		Me.uiInputWeekNumbering = Combo(Of ComboBox)("uiInputWeekNumbering", 200)
		Me.uiGroupSchedulerOptions = Group("uiGroupSchedulerOptions", "Calendar",
			Row(Me.uiLabelWorkTimeStart, Me.uiInputWorkTimeStart), Row(Me.uiLabelWorkTimeEnd, Me.uiInputWorkTimeEnd), Row(Me.uiLabelWeekNumbering, Me.uiInputWeekNumbering))
		Me.uiInputNavigatorFilteringDisabled = Make(Of CheckBox)("uiInputNavigatorFilteringDisabled", "Selecting days in the small calendar does not filter the tasks")
		Me.uiLabelNavigatorFilteringMode = Make(Of Label)("uiLabelNavigatorFilteringMode", "Filter tasks by:")
		Me.uiInputNavigatorFilteringMode = Combo(Of ComboBox)("uiInputNavigatorFilteringMode", 260)
		Me.uiGroupNavigator = Group("uiGroupNavigator", "Small calendar", Me.uiInputNavigatorFilteringDisabled, Row(Me.uiLabelNavigatorFilteringMode, Me.uiInputNavigatorFilteringMode))
		Me.uiLabelTimeDisplayUnit = Make(Of Label)("uiLabelTimeDisplayUnit", "Show time amounts in:")
		Me.uiInputTimeDisplayUnit = Combo(Of ComboBox)("uiInputTimeDisplayUnit", 160)
		Me.uiLabelHoursPerWorkDay = Make(Of Label)("uiLabelHoursPerWorkDay", "Hours per work day:")
		Me.uiInputHoursPerWorkDay = TimePicker("uiInputHoursPerWorkDay")
		Me.uiGroupTimeOptions = Group("uiGroupTimeOptions", "Time estimates and time tracking", Row(Me.uiLabelTimeDisplayUnit, Me.uiInputTimeDisplayUnit), Row(Me.uiLabelHoursPerWorkDay, Me.uiInputHoursPerWorkDay))
		Me.uiLayoutScheduler = New TableLayoutPanel() With {.Name = "uiLayoutScheduler", .ColumnCount = 1, .RowCount = 3, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
		Me.uiLayoutScheduler.Controls.Add(Me.uiGroupSchedulerOptions, 0, 0)
		Me.uiLayoutScheduler.Controls.Add(Me.uiGroupNavigator, 0, 1)
		Me.uiLayoutScheduler.Controls.Add(Me.uiGroupTimeOptions, 0, 2)
		Me.gpScheduler = Page("gpScheduler", "Calendar", Me.uiLayoutScheduler)
#End Region

#Region " Tree "
		Me.chkTreeNumbers = Make(Of CheckBox)("chkTreeNumbers", "Show the number of tasks")
		Me.lblTreeConfigureNumbers = Make(Of ClickableHeaderLabel)("lblTreeConfigureNumbers", "Configure...")
		Me.chkTreeBoldToDoListsWithUndoneTasks = Make(Of CheckBox)("chkTreeBoldToDoListsWithUndoneTasks", "Bold to-do lists with undone tasks")
		Me.chkShowMemoIndicators = Make(Of CheckBox)("chkShowMemoIndicators", "Mark memos that have text")
		Me.chkShowSpreadSheetIndicators = Make(Of CheckBox)("chkShowSpreadSheetIndicators", "Mark spreadsheets that have data")
		Me.chkTreeAZSort = Make(Of CheckBox)("chkTreeAZSort", "Keep the tree sorted A-Z")
		Me.gpTreeBehavior = Group("gpTreeBehavior", "Behavior", Row(Me.chkTreeNumbers, Me.lblTreeConfigureNumbers), Me.chkTreeBoldToDoListsWithUndoneTasks,
			Me.chkShowMemoIndicators, Me.chkShowSpreadSheetIndicators, Me.chkTreeAZSort)
		Me.lblTreeFont = Make(Of Label)("lblTreeFont", "Font:")
		Me.lblTreeFontDetails = Make(Of ClickableHeaderLabel)("lblTreeFontDetails", String.Empty)
		Me.btnDefaultTreeFont = Make(Of Button)("btnDefaultTreeFont", "Default")
		Me.lblTreeFontColor = Make(Of Label)("lblTreeFontColor", "Text color:")
		Me.lblTreeFontColorBox = ColorBox("lblTreeFontColorBox")
		Me.lblTreeBackColor = Make(Of Label)("lblTreeBackColor", "Background:")
		Me.lblTreeBackColorBox = ColorBox("lblTreeBackColorBox")
		Me.lblTreeIconSize = Make(Of Label)("lblTreeIconSize", "Icon size:")
		Me.cmbTreeIconSize = Combo(Of ComboBox)("cmbTreeIconSize", 120, {"Small", "Medium", "Large", "Extra large"})
		Me.gpTreeAppearance = Group("gpTreeAppearance", "Appearance", Row(Me.lblTreeFont, Me.lblTreeFontDetails, Me.btnDefaultTreeFont),
			Row(Me.lblTreeFontColor, Me.lblTreeFontColorBox, Me.lblTreeBackColor, Me.lblTreeBackColorBox), Row(Me.lblTreeIconSize, Me.cmbTreeIconSize))
		Me.lblLine669 = Separator("lblLine669")
		Me.gpTree = Page("gpTree", "Tree", Me.gpTreeBehavior, Me.lblLine669, Me.gpTreeAppearance)
#End Region

#Region " Notes "
		Me.lblNotesFont = Make(Of Label)("lblNotesFont", "Font:")
		Me.lblNotesFontDetails = Make(Of ClickableHeaderLabel)("lblNotesFontDetails", String.Empty)
		Me.btnDefaultNotesFont = Make(Of Button)("btnDefaultNotesFont", "Default")
		Me.lblNotesFontColor = Make(Of Label)("lblNotesFontColor", "Text color:")
		Me.lblNotesFontColorBox = ColorBox("lblNotesFontColorBox")
		Me.lblNotesBackColor = Make(Of Label)("lblNotesBackColor", "Background:")
		Me.lblNotesBackColorBox = ColorBox("lblNotesBackColorBox")
		Me.gpNotesAppearance = Group("gpNotesAppearance", "Appearance", Row(Me.lblNotesFont, Me.lblNotesFontDetails, Me.btnDefaultNotesFont),
			Row(Me.lblNotesFontColor, Me.lblNotesFontColorBox, Me.lblNotesBackColor, Me.lblNotesBackColorBox))
		Me.chkNotesUseTabKey = Make(Of CheckBox)("chkNotesUseTabKey", "The Tab key types a tab")
		Me.chkNotesUseCtrlTabKey = Make(Of CheckBox)("chkNotesUseCtrlTabKey", "Ctrl+Tab types a tab")
		Me.chkPastePlainText = Make(Of CheckBox)("chkPastePlainText", "Ctrl+V pastes plain text")
		Me.chkEnableMiniToolbar = Make(Of CheckBox)("chkEnableMiniToolbar", "Show the mini toolbar over selected text")
		Me.chkNotesPagesLayoutDefaultForMemos = Make(Of CheckBox)("chkNotesPagesLayoutDefaultForMemos", "Use the pages layout for memos")
		Me.gpNotesBehavior = Group("gpNotesBehavior", "Behavior", Me.chkNotesUseTabKey, Me.chkNotesUseCtrlTabKey, Me.chkPastePlainText, Me.chkEnableMiniToolbar, Me.chkNotesPagesLayoutDefaultForMemos)
		Me.gpNotes = Page("gpNotes", "Notes", Me.gpNotesAppearance, Me.gpNotesBehavior)
#End Region

#Region " Attachments "
		Me.lblAttachmentsFont = Make(Of Label)("lblAttachmentsFont", "Font:")
		Me.lblAttachmentsFontDetails = Make(Of ClickableHeaderLabel)("lblAttachmentsFontDetails", String.Empty)
		Me.btnDefaultAttachmentsFont = Make(Of Button)("btnDefaultAttachmentsFont", "Default")
		Me.lblAttachmentsFontColor = Make(Of Label)("lblAttachmentsFontColor", "Text color:")
		Me.lblAttachmentsFontColorBox = ColorBox("lblAttachmentsFontColorBox")
		Me.lblAttachmentsBackColor = Make(Of Label)("lblAttachmentsBackColor", "Background:")
		Me.lblAttachmentsBackColorBox = ColorBox("lblAttachmentsBackColorBox")
		Me.gpAttachmentsAppearance = Group("gpAttachmentsAppearance", "Appearance", Row(Me.lblAttachmentsFont, Me.lblAttachmentsFontDetails, Me.btnDefaultAttachmentsFont),
			Row(Me.lblAttachmentsFontColor, Me.lblAttachmentsFontColorBox, Me.lblAttachmentsBackColor, Me.lblAttachmentsBackColorBox))
		Me.chkDontShowWarningForLargeAttachments = Make(Of CheckBox)("chkDontShowWarningForLargeAttachments", "Do not warn before adding large files")
		Me.gpAttachmentsBehavior = Group("gpAttachmentsBehavior", "Behavior", Me.chkDontShowWarningForLargeAttachments)
		Me.rbAttachmentAskMe = Make(Of RadioButton)("rbAttachmentAskMe", "Ask me")
		Me.rbAttachmentEmbed = Make(Of RadioButton)("rbAttachmentEmbed", "Keep a copy of the file in the database")
		Me.rbAttachmentShortcut = Make(Of RadioButton)("rbAttachmentShortcut", "Keep a link to the file")
		Me.gpWhenAddingAnAttachment = Group("gpWhenAddingAnAttachment", "When a file is dropped on the attachments", Me.rbAttachmentAskMe, Me.rbAttachmentEmbed, Me.rbAttachmentShortcut)
		Me.gpAttachments = Page("gpAttachments", "Attachments", Me.gpAttachmentsAppearance, Me.gpAttachmentsBehavior, Me.gpWhenAddingAnAttachment)
#End Region

#Region " Subtasks "
		Dim promptChoices As Object() = {"Yes, always", "Ask me each time", "No, never"}
		Me.chkSubTasksEnableFeature = Make(Of CheckBox)("chkSubTasksEnableFeature", "Use subtasks")
		Me.lblSubtasksWhenParentIsSetDone = Make(Of Label)("lblSubtasksWhenParentIsSetDone", "When a task is set done, set its subtasks done:")
		Me.cbSubtasksParentDone = Combo(Of ComboBox)("cbSubtasksParentDone", 160, promptChoices)
		Me.lblSubtasksWhenParentIsSetUndone = Make(Of Label)("lblSubtasksWhenParentIsSetUndone", "When a task is set undone, leave its subtasks as they are:")
		Me.cbSubtasksParentUndone = Combo(Of ComboBox)("cbSubtasksParentUndone", 160, promptChoices)
		Me.lblSubtasksWhenAllSubTasksAreSetAsDone = Make(Of Label)("lblSubtasksWhenAllSubTasksAreSetAsDone", "When all subtasks are set done, set the task done:")
		Me.cbSubtasksChildrenDone = Combo(Of ComboBox)("cbSubtasksChildrenDone", 160, promptChoices)
		Me.lblSubtasksWhenOneOfSubTasksIsSetUndone = Make(Of Label)("lblSubtasksWhenOneOfSubTasksIsSetUndone", "When a subtask is set undone, set the done task over it undone:")
		Me.cbSubtasksChildrenUndone = Combo(Of ComboBox)("cbSubtasksChildrenUndone", 160, promptChoices)
		Me.gpTasksWithSubtasks = Group("gpTasksWithSubtasks", "Tasks with subtasks", Me.lblSubtasksWhenParentIsSetDone, Me.cbSubtasksParentDone, Me.lblSubtasksWhenParentIsSetUndone, Me.cbSubtasksParentUndone,
			Me.lblSubtasksWhenAllSubTasksAreSetAsDone, Me.cbSubtasksChildrenDone, Me.lblSubtasksWhenOneOfSubTasksIsSetUndone, Me.cbSubtasksChildrenUndone)
		Me.lblLineSubtasks = Separator("lblLineSubtasks")
		Me.chkSubtasksAutocomputePercentDone = Make(Of CheckBox)("chkSubtasksAutocomputePercentDone", "% done")
		Me.chkSubtasksAutocomputeTimeEstimate = Make(Of CheckBox)("chkSubtasksAutocomputeTimeEstimate", "Time estimate and time spent")
		Me.chkSubtasksAutoComputeDueDate = Make(Of CheckBox)("chkSubtasksAutoComputeDueDate", "Due date")
		Me.chkSubtasksAutoComputeStartDate = Make(Of CheckBox)("chkSubtasksAutoComputeStartDate", "Start date")
		Me.chkSubtasksAutoComputePriority = Make(Of CheckBox)("chkSubtasksAutoComputePriority", "Priority")
		Me.flpAutoComputeSubtasks = Flow("flpAutoComputeSubtasks", FlowDirection.TopDown, Make(Of Label)("lblAutoCompute", "Compute from the subtasks:"), Me.chkSubtasksAutocomputePercentDone,
			Me.chkSubtasksAutocomputeTimeEstimate, Me.chkSubtasksAutoComputeDueDate, Me.chkSubtasksAutoComputeStartDate, Me.chkSubtasksAutoComputePriority)
		Me.gpSubtasks = Page("gpSubtasks", "Subtasks", Me.chkSubTasksEnableFeature, Me.gpTasksWithSubtasks, Me.lblLineSubtasks, Me.flpAutoComputeSubtasks)
#End Region

#Region " Reminders "
		Me.chkReminderAlwaysOnTop = Make(Of CheckBox)("chkReminderAlwaysOnTop", "Show reminders on top of other windows")
		Me.chkFlashReminderWindow = Make(Of CheckBox)("chkFlashReminderWindow", "Flash the reminder window")
		Me.uiInputReminderEnablePresentationMode = Make(Of CheckBox)("uiInputReminderEnablePresentationMode", "Hold reminders back during presentations")
		Me.chkSendEmailRemindersByDefault = Make(Of CheckBox)("chkSendEmailRemindersByDefault", "Send reminders by e-mail for new reminders")
		Me.chkUseDueDateRemindersByDefault = Make(Of CheckBox)("chkUseDueDateRemindersByDefault", "Remind of the due date for new reminders")
		Me.chkDontShowReminderForDoneTasks = Make(Of CheckBox)("chkDontShowReminderForDoneTasks", "Do not show reminders of done tasks")
		Me.lblReminderWhenIMarkTaskWithReminderDone = Make(Of Label)("lblReminderWhenIMarkTaskWithReminderDone", "When a task with a reminder is set done:")
		Me.cmbReminderWhenISetTaskWithReminderDone = Combo(Of ComboBox)("cmbReminderWhenISetTaskWithReminderDone", 200, {"Keep the reminder", "Keep it and fade it out", "Close the reminder"})
		Me.gpReminderBehavior = Group("gpReminderBehavior", "Behavior", Me.chkReminderAlwaysOnTop, Me.chkFlashReminderWindow, Me.uiInputReminderEnablePresentationMode,
			Me.chkSendEmailRemindersByDefault, Me.chkUseDueDateRemindersByDefault, Me.chkDontShowReminderForDoneTasks,
			Row(Me.lblReminderWhenIMarkTaskWithReminderDone, Me.cmbReminderWhenISetTaskWithReminderDone))
		Me.chkReminderSoundEnabled = Make(Of CheckBox)("chkReminderSoundEnabled", "Play a sound")
		Me.lblReminderPlayTheSound = Make(Of Label)("lblReminderPlayTheSound", "Play the sound")
		Me.ncmbReminderSoundTimes = Number("ncmbReminderSoundTimes", 0, 100)
		Me.lblReminderTimes = Make(Of Label)("lblReminderTimes", "times,")
		Me.lblReminderPause = Make(Of Label)("lblReminderPause", "with")
		Me.ncmbReminderSoundPauseSeconds = Number("ncmbReminderSoundPauseSeconds", 0, 3600)
		Me.lblReminderSecondsBetweenEachSound = Make(Of Label)("lblReminderSecondsBetweenEachSound", "seconds between plays")
		Me.chkReminderCustomSound = Make(Of CheckBox)("chkReminderCustomSound", "Play this sound:")
		Me.lblReminderCustomSoundFile = Make(Of Label)("lblReminderCustomSoundFile", String.Empty)
		Me.btnReminderBrowseForSound = Make(Of Button)("btnReminderBrowseForSound", "Browse...")
		Me.btnReminderTestSound = Make(Of Button)("btnReminderTestSound", "Test")
		Me.gpReminderSound = Group("gpReminderSound", "Sound", Me.chkReminderSoundEnabled,
			Row(Me.lblReminderPlayTheSound, Me.ncmbReminderSoundTimes, Me.lblReminderTimes, Me.lblReminderPause, Me.ncmbReminderSoundPauseSeconds, Me.lblReminderSecondsBetweenEachSound),
			Row(Me.chkReminderCustomSound, Me.lblReminderCustomSoundFile, Me.btnReminderBrowseForSound, Me.btnReminderTestSound))
		Me.gpReminder = Page("gpReminder", "Reminders", Me.gpReminderBehavior, Me.gpReminderSound)
#End Region

#Region " Recurrence "
		Me.rbRecurrenceDueDatePreserveDuration = Make(Of RadioButton)("rbRecurrenceDueDatePreserveDuration", "Keep the time between start date and due date")
		Me.rbRecurrenceDueDateNextRecurrence = Make(Of RadioButton)("rbRecurrenceDueDateNextRecurrence", "Set the due date to the next recurrence")
		Me.rbRecurrenceDueDateCurrentDate = Make(Of RadioButton)("rbRecurrenceDueDateCurrentDate", "Set the due date to the current date")
		Me.rbRecurrenceDueDateNoChange = Make(Of RadioButton)("rbRecurrenceDueDateNoChange", "Do not change the due date")
		Me.chkRecurrenceSetStartDate = Make(Of CheckBox)("chkRecurrenceSetStartDate", "Set the start date to the current date")
		Me.chkRecurrenceClearCompletionDate = Make(Of CheckBox)("chkRecurrenceClearCompletionDate", "Clear the completion date")
		Me.chkRecurrenceClearPercentDone = Make(Of CheckBox)("chkRecurrenceClearPercentDone", "Clear % done")
		Me.chkRecurrenceClearTimeSpent = Make(Of CheckBox)("chkRecurrenceClearTimeSpent", "Clear the time spent")
		Me.chkRecurrenceDoNotApplyForJustNotifyMe = Make(Of CheckBox)("chkRecurrenceDoNotApplyForJustNotifyMe", "Not for recurrences that only remind me")
		Me.chkRecurrenceDontApplyForSubtasks = Make(Of CheckBox)("chkRecurrenceDontApplyForSubtasks", "Not for subtasks")
		Me.chkRecurrenceRecurImmediately = Make(Of CheckBox)("chkRecurrenceRecurImmediately", "Recur as soon as the task is set done")
		Me.lblRecurrenceExceptions = Make(Of AdvancedLabel)("lblRecurrenceExceptions", "Exceptions:")
		Me.lblRecurrenceAdvanced = Make(Of AdvancedLabel)("lblRecurrenceAdvanced", "Advanced:")
		Me.gpWhenTaskRecurs = Group("gpWhenTaskRecurs", "When a task recurs", Me.rbRecurrenceDueDatePreserveDuration, Me.rbRecurrenceDueDateNextRecurrence, Me.rbRecurrenceDueDateCurrentDate,
			Me.rbRecurrenceDueDateNoChange, Me.chkRecurrenceSetStartDate, Me.chkRecurrenceClearCompletionDate, Me.chkRecurrenceClearPercentDone, Me.chkRecurrenceClearTimeSpent,
			Me.lblRecurrenceExceptions, Me.chkRecurrenceDoNotApplyForJustNotifyMe, Me.chkRecurrenceDontApplyForSubtasks, Me.lblRecurrenceAdvanced, Me.chkRecurrenceRecurImmediately)
		Me.lblRecurrencePromoInfo = Make(Of Label)("lblRecurrencePromoInfo", "Recurring tasks come with a higher edition.")
		Me.btnPurchase2 = Make(Of Button)("btnPurchase2", "Purchase")
		Me.btnDownload2 = Make(Of Button)("btnDownload2", "Learn More")
		Me.pnlRecurrencePromo = PromoPanel("pnlRecurrencePromo", Me.lblRecurrencePromoInfo, Me.btnPurchase2, Me.btnDownload2)
		Me.gpRecurrence = Page("gpRecurrence", "Recurrence", Me.pnlRecurrencePromo, Me.gpWhenTaskRecurs)
#End Region

#Region " Sticky notes "
		Me.lblStickyNotesDefaultBackColor = Make(Of Label)("lblStickyNotesDefaultBackColor", "Color:")
		Me.lblStickyNotesColorBox = ColorBox("lblStickyNotesColorBox")
		Me.lblStickyNotesDefaultTransparency = Make(Of Label)("lblStickyNotesDefaultTransparency", "Opacity (%):")
		Me.ncmbStickyNotesDefaultTransparency = Number("ncmbStickyNotesDefaultTransparency", 0, 100)
		Me.lblLineStickyNotesSeparator = Separator("lblLineStickyNotesSeparator")
		Me.chkStickyNotesColorBasedOnPriority = Make(Of CheckBox)("chkStickyNotesColorBasedOnPriority", "Color sticky notes by the task's priority")
		Me.gpStickyNotesAppearance2 = Group("gpStickyNotesAppearance2", "Colors", Me.chkStickyNotesColorBasedOnPriority)
		Me.gpStickyNotesAppearance = Group("gpStickyNotesAppearance", "New sticky notes",
			Row(Me.lblStickyNotesDefaultBackColor, Me.lblStickyNotesColorBox, Me.lblStickyNotesDefaultTransparency, Me.ncmbStickyNotesDefaultTransparency), Me.lblLineStickyNotesSeparator, Me.gpStickyNotesAppearance2)
		Me.chkStickyNotesAlwaysOnTopByDefault = Make(Of CheckBox)("chkStickyNotesAlwaysOnTopByDefault", "Keep new sticky notes on top")
		Me.chkStickyNotesShowTaskNotesByDefault = Make(Of CheckBox)("chkStickyNotesShowTaskNotesByDefault", "Show the task's notes on new sticky notes")
		Me.lblLineStickyNotesSeparator2 = Separator("lblLineStickyNotesSeparator2")
		Me.lblStickyNotesWhenISetTaskWithStickyNoteDone = Make(Of Label)("lblStickyNotesWhenISetTaskWithStickyNoteDone", "When a task with a sticky note is set done:")
		Me.cmbStickyNotesWhenISetTaskWithStickyNoteAsDone = Combo(Of ComboBox)("cmbStickyNotesWhenISetTaskWithStickyNoteAsDone", 220, {"Keep the sticky note on top", "Keep it and fade it out", "Close the sticky note"})
		Me.gpStickyNotesBehavior = Group("gpStickyNotesBehavior", "Behavior", Me.chkStickyNotesAlwaysOnTopByDefault, Me.chkStickyNotesShowTaskNotesByDefault, Me.lblLineStickyNotesSeparator2,
			Me.lblStickyNotesWhenISetTaskWithStickyNoteDone, Me.cmbStickyNotesWhenISetTaskWithStickyNoteAsDone)
		Me.btnStickyNotesDefaults = Make(Of Button)("btnStickyNotesDefaults", "Defaults")
		Me.btnStickyNotesApplyToAllExisting = Make(Of Button)("btnStickyNotesApplyToAllExisting", "Apply to All Sticky Notes")
		Me.gpStickyNotes = Page("gpStickyNotes", "Sticky Notes", Me.gpStickyNotesAppearance, Me.gpStickyNotesBehavior, Row(Me.btnStickyNotesDefaults, Me.btnStickyNotesApplyToAllExisting))
#End Region

#Region " Proxy "
		Me.rbProxyDetectProxyAutomatically = Make(Of RadioButton)("rbProxyDetectProxyAutomatically", "Detect the proxy settings automatically")
		Me.rbProxyCustomProxy = Make(Of RadioButton)("rbProxyCustomProxy", "Use this proxy:")
		Me.lblProxyHost = Make(Of Label)("lblProxyHost", "Host:")
		Me.txtProxyHost = TextInput("txtProxyHost", 200)
		Me.lblProxyPort = Make(Of Label)("lblProxyPort", "Port:")
		Me.txtProxyPort = TextInput("txtProxyPort", 60)
		Me.chkProxyAuthentication = Make(Of CheckBox)("chkProxyAuthentication", "The proxy requires a log-in")
		Me.lblProxyUserName = Make(Of Label)("lblProxyUserName", "User name:")
		Me.txtProxyUserName = TextInput("txtProxyUserName", 160)
		Me.lblProxyPassword = Make(Of Label)("lblProxyPassword", "Password:")
		Me.txtProxyPassword = TextInput("txtProxyPassword", 160)
		Me.txtProxyPassword.UseSystemPasswordChar = True
		Me.lblProxyDomain = Make(Of Label)("lblProxyDomain", "Domain:")
		Me.txtProxyDomain = TextInput("txtProxyDomain", 160)
		Me.gpProxyProxySettings = Group("gpProxyProxySettings", "Proxy", Row(Me.lblProxyHost, Me.txtProxyHost, Me.lblProxyPort, Me.txtProxyPort), Me.chkProxyAuthentication,
			Row(Me.lblProxyUserName, Me.txtProxyUserName), Row(Me.lblProxyPassword, Me.txtProxyPassword), Row(Me.lblProxyDomain, Me.txtProxyDomain))
		Me.chkDisableAuthenticationPrompt = Make(Of CheckBox)("chkDisableAuthenticationPrompt", "Do not ask for the proxy log-in")
		Me.gpProxy = Page("gpProxy", "Internet Connection", Me.rbProxyDetectProxyAutomatically, Me.rbProxyCustomProxy, Me.gpProxyProxySettings, Me.chkDisableAuthenticationPrompt)
#End Region

#Region " Encryption "
		Me.lblEncryptInfo = Make(Of Label)("lblEncryptInfo", "An encrypted database can be opened only with its password.")
		Me.btnEncryptDatabase = Make(Of Button)("btnEncryptDatabase", "Encrypt Database...")
		Me.btnEncryptionChangePassword = Make(Of Button)("btnEncryptionChangePassword", "Change Password...")
		Me.btnEncryptRemoveEncryption = Make(Of Button)("btnEncryptRemoveEncryption", "Remove Encryption...")
		Me.lblEncryptionHelp = Make(Of Label)("lblEncryptionHelp", String.Empty)
		Me.gpDatabaseEncryption = Group("gpDatabaseEncryption", "Database encryption", Row(Me.btnEncryptDatabase, Me.btnEncryptionChangePassword, Me.btnEncryptRemoveEncryption), Me.lblEncryptionHelp)
		Me.lblEncryptionPromo = Make(Of Label)("lblEncryptionPromo", "Database encryption comes with a higher edition.")
		Me.btnPurchase = Make(Of Button)("btnPurchase", "Purchase")
		Me.btnDownload = Make(Of Button)("btnDownload", "Learn More")
		Me.pnlEncryptionPromo = PromoPanel("pnlEncryptionPromo", Me.lblEncryptionPromo, Me.btnPurchase, Me.btnDownload)
		Me.gpEncryption = Page("gpEncryption", "Encryption", Me.pnlEncryptionPromo, Me.lblEncryptInfo, Me.gpDatabaseEncryption)
#End Region

#Region " Page list, header, buttons "
		Me.lvOptions = New AttachmentListView() With {.Name = "lvOptions", .Dock = DockStyle.Fill, .HeaderStyle = ColumnHeaderStyle.None, .MultiSelect = False, .HideSelection = False}
		Me.lvOptions.Columns.Add(New BetterListViewColumnHeader("colPage", String.Empty, 150))
		Me.lviScheduler = New BetterListViewItem("Calendar") With {.Name = "lviScheduler"}
		Me.lvOptions.Items.Add(PageItem(StringTable.a(179354), "General"))
		Me.lvOptions.Items.Add(PageItem(StringTable.a(179337), "Hotkeys"))
		Me.lvOptions.Items.Add(PageItem(StringTable.a(179388), "New Tasks"))
		Me.lvOptions.Items.Add(PageItem(StringTable.a(172862), "Task View"))
		Me.lvOptions.Items.Add(Me.lviScheduler)
		Me.lvOptions.Items.Add(PageItem(StringTable.a(172520), "Tree"))
		Me.lvOptions.Items.Add(PageItem(StringTable.a(52809), "Notes"))
		Me.lvOptions.Items.Add(PageItem(StringTable.a(60154), "Attachments"))
		Me.lvOptions.Items.Add(PageItem(StringTable.a(179420), "Subtasks"))
		Me.lvOptions.Items.Add(PageItem(StringTable.a(179437), "Reminders"))
		Me.lvOptions.Items.Add(PageItem(StringTable.a(179993), "Recurrence"))
		Me.lvOptions.Items.Add(PageItem(StringTable.a(179393), "Sticky Notes"))
		Me.lvOptions.Items.Add(PageItem(StringTable.a(180016), "Internet Connection"))
		Me.lvOptions.Items.Add(PageItem(StringTable.a(179979), "Encryption"))

		Dim pages As New Panel() With {.Name = "pnlPages", .Dock = DockStyle.Fill}
		pages.Controls.AddRange(New Control() {Me.gpGeneral, Me.gpHotkeys, Me.gpNewTasks, Me.gpTaskView, Me.gpScheduler, Me.gpTree, Me.gpNotes, Me.gpAttachments,
			Me.gpSubtasks, Me.gpReminder, Me.gpRecurrence, Me.gpStickyNotes, Me.gpProxy, Me.gpEncryption})
		Me.TableLayoutPanel1 = New TableLayoutPanel() With {.Name = "TableLayoutPanel1", .Dock = DockStyle.Fill, .ColumnCount = 2, .RowCount = 1}
		Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 170.0F))
		Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F))
		Me.TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0F))
		Me.TableLayoutPanel1.Controls.Add(Me.lvOptions, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(pages, 1, 0)

		Me.FormHeader = New FormHeaderControl() With {.Name = "FormHeader", .Dock = DockStyle.Top, .AutoSize = True, .HeaderText = "Options"}
		Me.btnOK = Make(Of Button)("btnOK", "OK")
		Me.btnCancel = Make(Of Button)("btnCancel", "Cancel")
		Me.btnCancel.DialogResult = DialogResult.Cancel
		Me.lblStatus = Make(Of AdvancedLabel)("lblStatus", String.Empty)
		Dim buttons As FlowLayoutPanel = Flow("flpButtons", FlowDirection.RightToLeft, Me.btnCancel, Me.btnOK, Me.lblStatus)
		buttons.Dock = DockStyle.Bottom
		buttons.AutoSize = True

		Me.Controls.Add(Me.TableLayoutPanel1)
		Me.Controls.Add(buttons)
		Me.Controls.Add(Me.FormHeader)
#End Region

		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New Size(780, 560)
		Me.MinimumSize = New Size(600, 420)
		Me.KeyPreview = True
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = FormStartPosition.CenterParent
		Me.Name = "OptionsForm"
		Me.Text = "Options"
		AddHandler Me.Load, AddressOf Me.OptionsDlg_Load
		AddHandler Me.KeyDown, AddressOf Me.HandleNavigationKeyDown
		AddHandler Me.FormClosing, AddressOf Me.FormClosingArchiveDoneTasks
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub

#Region " Layout helpers "

	''' <summary>A control with a name and a text that sizes itself to its text.</summary>
	Private Shared Function Make(Of T As {Control, New})(ByVal name As String, ByVal text As String) As T
		' AutoSize makes the control take its size from its text, so a control made with an empty
		' text starts small and grows when its text is set.
		Dim control As New T()
		control.Name = name
		control.Text = text
		control.AutoSize = True
		Return control
	End Function

	''' <summary>A drop-down list of the given width with the given entries.</summary>
	Private Shared Function Combo(Of T As {ComboBox, New})(ByVal name As String, ByVal width As Integer, Optional ByVal items As Object() = Nothing) As T
		Dim box As New T()
		box.Name = name
		' DropDownList lets the user only pick an entry, never type one. When items is Nothing the
		' list starts empty. Shared arrays such as dateDefaults and promptChoices have their
		' entries added to each box that receives them.
		box.DropDownStyle = ComboBoxStyle.DropDownList
		box.Width = width
		If items IsNot Nothing Then box.Items.AddRange(items)
		Return box
	End Function

	''' <summary>A box that shows a colour (its back colour); a click picks another.</summary>
	Private Shared Function ColorBox(ByVal name As String) As Label
		' The box has a fixed size and no text. Its right margin of 12 keeps it apart from the
		' next label in a Row.
		Return New Label() With {.Name = name, .BorderStyle = BorderStyle.FixedSingle, .Size = New Size(40, 18), .Margin = New Padding(3, 5, 12, 3)}
	End Function

	''' <summary>A time of day picker (hours and minutes).</summary>
	Private Shared Function TimePicker(ByVal name As String) As DateTimePicker
		' The custom format "HH:mm" with ShowUpDown shows a 24-hour time with a spinner instead of
		' a calendar. uiInputHoursPerWorkDay uses this picker too, so hours per work day is
		' entered as a time of day.
		Return New DateTimePicker() With {.Name = name, .Format = DateTimePickerFormat.Custom, .CustomFormat = "HH:mm", .ShowUpDown = True, .Width = 80}
	End Function

	''' <summary>A number box with the given range.</summary>
	Private Shared Function Number(ByVal name As String, ByVal minimum As Integer, ByVal maximum As Integer) As NumericUpDown
		' The value stays within minimum and maximum. For example, the sound can play 0 to 100
		' times, with a pause of 0 to 3600 seconds.
		Return New NumericUpDown() With {.Name = name, .Minimum = minimum, .Maximum = maximum, .Width = 60}
	End Function

	''' <summary>A text box of the given width.</summary>
	Private Shared Function TextInput(ByVal name As String, ByVal width As Integer) As WatermarkTextBox
		Return New WatermarkTextBox() With {.Name = name, .Width = width}
	End Function

	''' <summary>A thin line between groups.</summary>
	Private Shared Function Separator(ByVal name As String) As Label
		' A Fixed3D border on a label 2 pixels high draws the line; the margins of 8 above and
		' below space it from the groups.
		Return New Label() With {.Name = name, .BorderStyle = BorderStyle.Fixed3D, .Size = New Size(420, 2), .Margin = New Padding(3, 8, 3, 8)}
	End Function

	''' <summary>Controls side by side.</summary>
	Private Shared Function Row(ByVal ParamArray controls As Control()) As FlowLayoutPanel
		Dim line As FlowLayoutPanel = Flow(String.Empty, FlowDirection.LeftToRight, controls)
		' With a zero margin, a row's children line up with the single controls in the enclosing
		' top-down flow.
		line.Margin = New Padding(0)
		Return line
	End Function

	''' <summary>Controls one after the other in the given direction; the panel sizes itself to them.</summary>
	Private Shared Function Flow(ByVal name As String, ByVal direction As FlowDirection, ByVal ParamArray controls As Control()) As FlowLayoutPanel
		' With WrapContents False, all controls stay on one line or column. GrowAndShrink makes
		' the panel follow their size, so a long Row widens its group instead of wrapping.
		Dim panel As New FlowLayoutPanel() With {.Name = name, .FlowDirection = direction, .WrapContents = False, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
		panel.Controls.AddRange(controls)
		Return panel
	End Function

	''' <summary>A label and its input on one line, in a panel that sizes itself to them.</summary>
	Private Shared Function LinePanel(ByVal name As String, ByVal label As Control, ByVal input As Control) As Panel
		Dim panel As New Panel() With {.Name = name, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
		' The input is placed at x 130 in every LinePanel, so all inputs line up in one column as
		' long as the labels stay narrower than 130 pixels.
		label.Location = New Point(0, 4)
		input.Location = New Point(130, 0)
		panel.Controls.Add(label)
		panel.Controls.Add(input)
		Return panel
	End Function

	''' <summary>The offer of a higher edition shown over a page whose feature is missing; hidden until needed.</summary>
	Private Shared Function PromoPanel(ByVal name As String, ByVal text As Control, ByVal purchase As Control, ByVal learnMore As Control) As Panel
		Dim panel As New Panel() With {.Name = name, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Visible = False}
		' The text sits above a row that holds the two buttons.
		panel.Controls.Add(Flow(String.Empty, FlowDirection.TopDown, text, Row(purchase, learnMore)))
		Return panel
	End Function

	''' <summary>A group box that sizes itself to its controls, laid out top to bottom.</summary>
	Private Shared Function Group(ByVal name As String, ByVal text As String, ByVal ParamArray controls As Control()) As GroupBox
		' The minimum width of 440 gives every group at least the same width. Placing the content
		' at (6, 18) keeps it clear of the caption.
		Dim box As New GroupBox() With {.Name = name, .Text = text, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .MinimumSize = New Size(440, 0)}
		Dim content As FlowLayoutPanel = Flow(String.Empty, FlowDirection.TopDown, controls)
		content.Location = New Point(6, 18)
		box.Controls.Add(content)
		Return box
	End Function

	''' <summary>An option page: a group box filling the page area, hidden until its entry is chosen.</summary>
	Private Shared Function Page(ByVal name As String, ByVal text As String, ByVal ParamArray controls As Control()) As GroupBox
		' Pages are docked to fill the same area, so only the visible one shows;
		' InitializeComponent makes gpGeneral visible. AutoScroll lets a page taller than the
		' dialog scroll.
		Dim box As New GroupBox() With {.Name = name, .Text = text, .Dock = DockStyle.Fill, .Visible = False}
		Dim content As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
		content.Controls.AddRange(controls)
		box.Controls.Add(content)
		Return box
	End Function

	''' <summary>An entry of the page list; its name is the key the dialog's code finds it by.</summary>
	Private Shared Function PageItem(ByVal name As String, ByVal text As String) As BetterListViewItem
		Return New BetterListViewItem(text) With {.Name = name}
	End Function

#End Region

End Class
