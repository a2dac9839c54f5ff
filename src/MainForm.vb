' Sets up the main form: ribbon and scheduler items the designer fills in, the form's state flags,
' and the constructor that builds it. The constructor first runs designer setup and tags the bar
' buttons. One specific ArgumentException during that setup is turned into a choice for the user
' that always ends the process; any other error is rethrown. After that it creates the
' DataContext, sets icons and the theme, adds add-in UI, runs InitializeStartupState and binds
' tooltips, in that order.
Partial Friend Class MainForm
	Inherits FormBase

#Region "Properties"
	''' <summary>
	''' WithEvents lets handler methods attach to these items with Handles clauses; the designer
	''' assigns them during InitializeComponent.
	''' </summary>
	Friend WithEvents uiActionViewGrid As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents uiActionViewDay As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents uiActionViewWorkWeek As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents uiActionViewWeek As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents uiActionViewMonth As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents uiActionViewTimeline As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents uiActionGoToToday As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents uiActionZoomIn As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents uiActionZoomOut As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents uiActionBackward As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents uiActionForward As DevExpress.XtraBars.BarButtonItem
	Private WithEvents btnEnableScheduler As DevExpress.XtraBars.BarButtonItem
	Private WithEvents RibbonPageScheduler As DevExpress.XtraBars.Ribbon.RibbonPage
	Private WithEvents RibbonPageCategoryScheduler As DevExpress.XtraBars.Ribbon.RibbonPageCategory
	Private WithEvents uiActionCloseScheduler As DevExpress.XtraBars.BarButtonItem
	Private WithEvents RibbonPageCloseSchedulerGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Private WithEvents RibbonPageViewGroupArrange As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Private WithEvents RibbonPageViewGroupNavigate As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Private WithEvents RibbonPageViewGroupLayout As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Private WithEvents uiActionGroupByAssignee As DevExpress.XtraBars.BarButtonItem
	Private WithEvents uiActionShowWorkTimeOnly As DevExpress.XtraBars.BarButtonItem
	Private WithEvents uiActionCompressWeekend As DevExpress.XtraBars.BarButtonItem
	Private WithEvents uiActionViewAgenda As DevExpress.XtraBars.BarButtonItem
#End Region

#Region "Declarations"
	''' <summary>
	''' Shared and ReadOnly, so it is set once from Logger.GetInstance() when the class is first
	''' used, and every MainForm instance uses the same object.
	''' </summary>
	Private Shared ReadOnly _sharedContext As SettingsBundle = Logger.GetInstance()
	Private _isRefreshing As Boolean = False
	Private _isSpreadsheetDirty As Boolean = False
	Private _isTaskListLoading As Boolean = False
	Private _isClosing As Boolean = False
	Private _isSuspended As Boolean = False
	Private _isStartupComplete As Boolean = False
	Private _isVisibleOnStart As Boolean = False
	''' <summary>
	''' The starting value is TaskColumnKind.Name until other code changes it.
	''' </summary>
	Private _statusInfo As TaskColumnKind = TaskColumnKind.Name
	Private _currentFileName As String = ""
	Private _isDirty As Boolean = False
	Private _isPrinting As Boolean = False
	Private _isTrayMinimized As Boolean = False
	Private _isLoaded As Boolean = False
	Private _zoomFactor As Single = 0.0F
	Private _scaleFactor As Single = 0.0F
	Private _isNotesReady As Boolean = False
	Private _menuItemHandleFile As New EnablementSwitch()
	Private _editTaskEnableToggle As New EnablementSwitch()
	Private _menuItemHandleView As New EnablementSwitch()
	Private _isMenuBuilt As Boolean = False
	Private _isTaskSelected As Boolean = False
	Private _isFilterActive As Boolean = False
	Private _isNotesLoaded As Boolean = False
	Private _isAttachmentsLoaded As Boolean = False
	Private _isLayoutRestored As Boolean = False
	''' <summary>
	''' The starting value is Minimized, not Normal.
	''' </summary>
	Private _windowState As FormWindowState = FormWindowState.Minimized
	Private suspendRefreshContentViewHelper As New RefreshSuspender()
	Private _isPrintReady As Boolean = False

	''' <summary>
	''' Gives outside code the DataContext the constructor builds, with the form as its owner.
	''' </summary>
	Public ReadOnly Property TaskViewProperties As DataContext
		Get
			Return _dataContext
		End Get
	End Property
#End Region

#Region "Startup Shutdown"
	''' <summary>Constructor</summary>
	''' <remarks></remarks>
	Public Sub New()

		' This call is required by the Windows Form Designer.
		Try
			InitializeComponent()
			' Must come after InitializeComponent because it writes to designer-created buttons.
			' It is inside the Try, so an ArgumentException it throws goes through the same check.
			AssignBarItemTags()
		Catch exArg As ArgumentException
			' Both the message and the stack trace must contain their texts. Upper-casing both
			' sides makes the test ignore letter case, so "FormStartupDone" in a frame name still
			' matches.
			If exArg.Message.ToUpper().Contains("INISPLITTER ALREADY CONTAINS AS") AndAlso exArg.StackTrace.ToUpper().Contains("FORMSTARTUPDONE") Then

				'Reset FilterManager and Folder max-height
				Select Case MsgBox("Starting Task List Guru... " & AppServices.FeatureManager.GetProductName(True, False) &
												   " has detected a potential problem with your filters manager layout. " &
												   vbCrLf & vbCrLf &
												   "Press OK and this will be reset to default." & vbCrLf &
												   "Press CANCEL if you wish to fix the problem manually" & vbCrLf & vbCrLf &
												   "Click CANCEL and try if this continues to happen then can send us an email for help." _
												   , CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, MsgBoxStyle), AppServices.FeatureManager.GetProductName(False, True))

					' Cancel is also what the OkCancel box returns when the user presses Escape or
					' closes it. The user is told where the setting lives, then the mutex is
					' released and End stops the process at once.
					Case MsgBoxResult.Cancel
						MsgBox(AppServices.FeatureManager.GetProductName(True, False) &
								" will close." & vbCrLf & vbCrLf &
								"You can try to fix the problem manually by deleting " &
								"the filters manager --> Folders --> 'Max Height' entry in the XML setting file." _
								, CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, MsgBoxStyle), AppServices.FeatureManager.GetProductName(False, True))
						AppShutdown.RELEASEMUTEX() : End


					' OK logs "Settings reset" and tells the user the application will close. It
					' then also releases the mutex and ends, so this branch never continues into
					' the rest of the constructor either.
					Case MsgBoxResult.Ok
						EmailUtil.DoEventsForLogging("Settings reset")
						MsgBox("Processing will continue once you close this message." & vbCrLf & vbCrLf &
									AppServices.FeatureManager.GetProductName(True, False) &
									" is set to close next. Starting Task List Guru again will reset it to the default setting." _
							, CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Information, MsgBoxStyle), Nothing)
						AppShutdown.RELEASEMUTEX() : End
				End Select
			End If
			' Reached only when the message or stack-trace test fails. A bare Throw keeps the
			' original stack trace.
			Throw
		End Try

		' Created only after designer setup succeeds, so TaskViewProperties has nothing to return
		' while InitializeComponent is still running.
		Me._dataContext = New DataContext(Me)

		Me.RibbonPageDebug.Visible = False

		'Set program icon
		Me.Icon = AppServices.FeatureManager.FeatureIcon

		'Set tray icon
		systray.Icon = AppServices.FeatureManager.SysTrayIcon
		' Called before theming and before add-in items are added to the bars below.
		myBarManager.ForceInitialize()

		'Apply theme to all application forms
		AppearanceTheme()

		' InitializeAttachments runs once a database is open (OnDatabaseOpened): ModelAttachments.Store needs one.

		'Add Add-In to main UI
		AddAddToMainUI()

		'Add new tab to options page for add-ins
		CreateAddInTabOptionsPage()

		InitializeStartupState()

		'ToolTip creation
		ToolTipBinder.tooltipMainAndDock(ToolTipMain, New Control() {btnOpenDatabase, btnNewDatabase})
	End Sub

	''' <summary>Assigns the tags of the bar buttons and copies them to the matching buttons of the task pane.</summary>
	''' <remarks></remarks>
	Private Sub AssignBarItemTags()
		' A null Guid? chooses the BarItemTag overload that takes a Guid. The "Empty" type and
		' context buttons use it in place of the three flags.
		Dim emptyGuid As Guid? = Nothing

		barBtnToolFilterManage.Tag = New BarItemTag(True, False, False)

		barBtnMultiPriorityIncrease.Tag = New BarItemTag(True, False, False)
		barBtnMultiPriorityDecrease.Tag = New BarItemTag(True, False, False)
		barBtnMultiPriorityNew.Tag = New BarItemTag(True, False, False)
		' The task pane buttons get the Tag values already given to the ribbon buttons, so both
		' copies of a command carry the same tag.
		uiTaskPane.barBtnMultiPriorityIncrease.Tag = barBtnMultiPriorityIncrease.Tag
		uiTaskPane.barBtnMultiPriorityDecrease.Tag = barBtnMultiPriorityDecrease.Tag
		uiTaskPane.barBtnMultiPriorityNew.Tag = barBtnMultiPriorityNew.Tag

		barBtnMultiTypeEmpty.Tag = New BarItemTag(emptyGuid)
		barBtnMultiTypeNew.Tag = New BarItemTag(True, False, False)
		uiTaskPane.barBtnMultiTypeEmpty.Tag = barBtnMultiTypeEmpty.Tag
		uiTaskPane.barBtnMultiTypeNew.Tag = barBtnMultiTypeNew.Tag

		' The assignee button is the only one here whose third flag is True.
		barBtnMultiAssigneeSet.Tag = New BarItemTag(True, False, True)
		barBtnMultiContactNew.Tag = New BarItemTag(True, False, False)
		uiTaskPane.barBtnMultiAssigneeSet.Tag = barBtnMultiAssigneeSet.Tag
		uiTaskPane.barBtnMultiContactNew.Tag = barBtnMultiContactNew.Tag

		barBtnMultiContextEmpty.Tag = New BarItemTag(emptyGuid)
		barBtnMultiContextNew.Tag = New BarItemTag(True, False, False)
		uiTaskPane.barBtnMultiContextEmpty.Tag = barBtnMultiContextEmpty.Tag
		uiTaskPane.barBtnMultiContextNew.Tag = barBtnMultiContextNew.Tag

		barBtnMultiStatusNew.Tag = New BarItemTag(True, False, False)
		uiTaskPane.barBtnMultiStatusNew.Tag = barBtnMultiStatusNew.Tag

		barBtnToolFilterManage.Tag = New BarItemTag(True, False, False)

		' The subtasks filter check item has no task pane counterpart assigned here.
		barChkFilterSubtasks.Tag = New BarItemTag(True, False, False)
	End Sub
#End Region

End Class
