Partial Class TaskEditorForm
    Inherits OptionsFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TaskEditorForm))
        Dim superToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim superToolTip2 As DevExpress.Utils.SuperToolTip
        Dim toolTipItem1 As DevExpress.Utils.ToolTipItem
        Dim toolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem
        Dim toolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        toolTipItem1 = New DevExpress.Utils.ToolTipItem()
        toolTipSeparatorItem1 = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim toolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        superToolTip2 = New DevExpress.Utils.SuperToolTip()
        Me.uiAttachments = New AttachmentListView()
        Me.uiColumnAttachmentName = New ComponentOwl.BetterListView.BetterListViewColumnHeader()
        Me.uiColumnAttachmentType = New ComponentOwl.BetterListView.BetterListViewColumnHeader()
        Me.uiColumnAttachmentCreationDate = New ComponentOwl.BetterListView.BetterListViewColumnHeader()
        Me.uiColumnAttachmentDetails = New ComponentOwl.BetterListView.BetterListViewColumnHeader()
        Me.uiBarDockAttachments = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.uiLayoutEmailReminders = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiLabelEmailReminderToAssignee = New AdvancedLabel()
        Me.uiInputEmailReminder = New System.Windows.Forms.CheckBox()
        Me.uiInputEmailReminderToAssignee = New System.Windows.Forms.CheckBox()
        Me.uiActionConfigureSmtp = New ClickableHeaderLabel()
        Me.uiLayoutReminderBeforeStart = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiInputBeforeStartReminder = New System.Windows.Forms.CheckBox()
        Me.uiInputBeforeStartReminderAdvance = New System.Windows.Forms.NumericUpDown()
        Me.uiLabelBeforeStartReminderAdvance = New System.Windows.Forms.Label()
        Me.uiLabelBeforeStartReminder = New System.Windows.Forms.Label()
        Me.uiLayoutReminderOnStart = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiInputOnStartReminder = New System.Windows.Forms.CheckBox()
        Me.uiLabelOnStartReminder = New System.Windows.Forms.Label()
        Me.uiLayoutReminderBeforeDue = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiInputBeforeDueReminder = New System.Windows.Forms.CheckBox()
        Me.uiInputBeforeDueReminderAdvance = New System.Windows.Forms.NumericUpDown()
        Me.uiLabelBeforeDueReminderAdvance = New System.Windows.Forms.Label()
        Me.uiLabelBeforeDueReminder = New System.Windows.Forms.Label()
        Me.uiLayoutReminderOnDue = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiInputOnDueReminder = New System.Windows.Forms.CheckBox()
        Me.uiLabelOnDueReminder = New System.Windows.Forms.Label()
        Me.uiInputSimpleReminder = New System.Windows.Forms.CheckBox()
        Me.uiLayoutReminderAt = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiInputSimpleReminderTime = New System.Windows.Forms.DateTimePicker()
        Me.uiActionSimpleReminderTimePresets = New System.Windows.Forms.Button()
        Me.uiInputSimpleReminderDate = New System.Windows.Forms.DateTimePicker()
        Me.uiActionReminderDatePresets = New System.Windows.Forms.Button()
        Me.uiLabelSimpleReminder = New System.Windows.Forms.Label()
        Me.uiSeparatorReminderSimple = New SeparatorPanel()
        Me.uiSeparatorReminderDue = New SeparatorPanel()
        Me.uiSeparatorReminderStart = New SeparatorPanel()
        Me.uiInputNote = New NoteEditor()
        Me.uiBarManager = New ToolbarManager(Me._components)
        Me.uiBarNote = New DevExpress.XtraBars.Bar()
        Me.notesBarInsertMenu = New BarButton()
        Me.uiInsertMenu = New PopupMenu(Me._components)
        Me.notesBarInsertDateTime = New BarButton()
        Me.notesBarInsertDate = New BarButton()
        Me.notesBarInsertTime = New BarButton()
        Me.notesBarInsertLongDate = New BarButton()
        Me.notesBarInsertLongDateTime = New BarButton()
        Me.notesBarInsertSeparator = New BarButton()
        Me.notesBarBold = New BarCheck()
        Me.notesBarItalic = New BarCheck()
        Me.notesBarUnderline = New BarCheck()
        Me.notesBarStrike = New BarCheck()
        Me.notesBarForeColor = New DevExpress.XtraRichEdit.UI.ChangeFontColorItem()
        Me.notesBarBackColor = New DevExpress.XtraRichEdit.UI.ChangeFontBackColorItem()
        Me.notesBarBullets = New BarCheck()
        Me.notesBarNumberedList = New BarCheck()
        Me.notesBarMultiList = New BarCheck()
        Me.notesBarFontSize = New BarSubMenu()
        Me.notesBarFontSmall = New BarButton()
        Me.notesBarFontMedium = New BarButton()
        Me.notesBarFontLarge = New BarButton()
        Me.notesBarFontSubheading = New BarButton()
        Me.notesBarFontHeading = New BarButton()
        Me.notesBarFontLargestHeading = New BarButton()
        Me.notesBarFont = New BarButton()
        Me.notesBarAlignMenu = New BarSubMenu()
        Me.notesBarAlignLeft = New BarCheck()
        Me.notesBarAlignCenter = New BarCheck()
        Me.notesBarAlignRight = New BarCheck()
        Me.notesBarIndent = New BarButton()
        Me.notesBarOutdent = New BarButton()
        Me.notesBarCut = New BarButton()
        Me.notesBarCopy = New BarButton()
        Me.notesBarPaste = New BarButton()
        Me.notesBarImage = New BarButton()
        Me.notesBarInsertTable = New DevExpress.XtraRichEdit.UI.InsertTableItem()
        Me.notesBarUrl = New BarButton()
        Me.notesBarExportMenu = New BarSubMenu()
        Me.notesBarExport = New BarButton()
        Me.notesBarImport = New BarButton()
        Me.notesBarImportAppend = New BarButton()
        Me.notesBarPrint = New BarButton()
        Me.notesBarPrintPreview = New BarButton()
        Me.notesBarFormatRemoveSelection = New BarButton()
        Me.notesBarFormatRemove = New BarButton()
        Me.notesBarClear = New BarButton()
        Me.notesBarUndo = New BarButton()
        Me.notesBarRedo = New BarButton()
        Me.notesBarSpellCheckerMenu = New BarButton()
        Me.uiSpellcheckerMenu = New PopupMenu(Me._components)
        Me.notesBarSpellCheck = New BarButton()
        Me.notesBarAutoSpellCheck = New BarCheck()
        Me.notesBarLanguageMenu = New BarSubMenu()
        Me.notesBarLanguageDownload = New BarButton()
        Me.notesBarLanguageEnglish = New BarCheck()
        Me.notesBarFind = New BarButton()
        Me.uiBarDockNote = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.uiBarAttachments = New DevExpress.XtraBars.Bar()
        Me.attachBarMenu = New BarSubMenu()
        Me.attachBarAddShortcut = New BarButton()
        Me.attachBarAddFile = New BarButton()
        Me.attachBarAddFolder = New BarButton()
        Me.attachBarAddEmail = New BarButton()
        Me.attachBarAddWebsite = New BarButton()
        Me.attachBarPaste = New BarButton()
        Me.attachBarLaunch = New AttachmentBarButton()
        Me.attachBarDelete = New AttachmentBarButton()
        Me.attachBarViewMode = New BarSubMenu()
        Me.attachBarViewIcons = New BarButton()
        Me.attachBarViewDetails = New BarButton()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.uiColumnsMenuMore = New DevExpress.XtraBars.BarSubItem()
        Me.uiColumnsMenuOptions = New DevExpress.XtraBars.BarSubItem()
        Me.uiActionBasicColumns = New BarButton()
        Me.uiActionAllColumns = New BarButton()
        Me.uiActionAutoColumns = New DevExpress.XtraBars.BarCheckItem()
        Me.uiTimePresetsMenuAt = New DevExpress.XtraBars.BarSubItem()
        Me.uiHighlightMenu = New PopupMenu(Me._components)
        Me.uiBarAndDockingController = New BarDockingController(Me._components)
        Me.uiLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.uiTabs = New System.Windows.Forms.TabControl()
        Me.uiTabTask = New System.Windows.Forms.TabPage()
        Me.uiTaskEditor = New TaskEditor()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.uiActionContact = New System.Windows.Forms.Button()
        Me.uiActionPurchase = New System.Windows.Forms.Button()
        Me.uiActionDownload = New System.Windows.Forms.Button()
        Me.uiActionOkAndAnother = New System.Windows.Forms.Button()
        Me.uiTabReminder = New System.Windows.Forms.TabPage()
        Me.uiTabNotes = New System.Windows.Forms.TabPage()
        Me.uiTabAttachments = New System.Windows.Forms.TabPage()
        Me.uiPanelAttachmentsPromo = New System.Windows.Forms.Panel()
        Me.uiLabelAttachmentsPromo = New System.Windows.Forms.Label()
        Me.uiTabRecurrence = New System.Windows.Forms.TabPage()
        Me.uiRecurrenceEditor = New RecurrenceEditor()
        Me.uiFormHeader = New FormHeaderControl2()
        Me.uiLayoutActions = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiActionOk = New System.Windows.Forms.Button()
        Me.uiActionCancel = New System.Windows.Forms.Button()
        Me.uiTimerRefreshLabels = New System.Windows.Forms.Timer(Me._components)
        Me.uiPercentPresetsMenu = New PopupMenu(Me._components)
        Me.uiColumnsMenu = New PopupMenu(Me._components)
        Me.uiPastDatesPresetsMenu = New PastDatesMenu(Me._components)
        Me.uiFutureDatesPresetsMenu = New FutureDatesMenu(Me._components)
        Me.uiTimePresetsMenu = New BarPopupMenu(Me._components)
        Me.uiRichEditBarController = New DevExpress.XtraRichEdit.UI.RichEditBarController()
        Dim uiTableAttachments As System.Windows.Forms.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Dim uiTableReminders As System.Windows.Forms.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        uiTableAttachments.SuspendLayout()
        CType(Me.uiAttachments, System.ComponentModel.ISupportInitialize).BeginInit()
        uiTableReminders.SuspendLayout()
        Me.uiLayoutEmailReminders.SuspendLayout()
        Me.uiLayoutReminderBeforeStart.SuspendLayout()
        CType(Me.uiInputBeforeStartReminderAdvance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiLayoutReminderOnStart.SuspendLayout()
        Me.uiLayoutReminderBeforeDue.SuspendLayout()
        CType(Me.uiInputBeforeDueReminderAdvance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiLayoutReminderOnDue.SuspendLayout()
        Me.uiLayoutReminderAt.SuspendLayout()
        CType(Me.uiBarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiInsertMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiSpellcheckerMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiHighlightMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiBarAndDockingController, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiLayout.SuspendLayout()
        Me.uiTabs.SuspendLayout()
        Me.uiTabTask.SuspendLayout()
        Me.uiTabReminder.SuspendLayout()
        Me.uiTabNotes.SuspendLayout()
        Me.uiTabAttachments.SuspendLayout()
        Me.uiPanelAttachmentsPromo.SuspendLayout()
        Me.uiTabRecurrence.SuspendLayout()
        Me.uiLayoutActions.SuspendLayout()
        CType(Me.uiPercentPresetsMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiColumnsMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiPastDatesPresetsMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiFutureDatesPresetsMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiTimePresetsMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiRichEditBarController, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiTableAttachments
        '
        uiTableAttachments.AutoSize = True
        uiTableAttachments.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        uiTableAttachments.ColumnCount = 1
        uiTableAttachments.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiTableAttachments.Controls.Add(Me.uiAttachments, 0, 1)
        uiTableAttachments.Controls.Add(Me.uiBarDockAttachments, 0, 0)
        uiTableAttachments.Dock = System.Windows.Forms.DockStyle.Fill
        uiTableAttachments.Location = New System.Drawing.Point(5, 5)
        uiTableAttachments.Margin = New System.Windows.Forms.Padding(0)
        uiTableAttachments.Name = "uiTableAttachments"
        uiTableAttachments.RowCount = 2
        uiTableAttachments.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiTableAttachments.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiTableAttachments.Size = New System.Drawing.Size(564, 451)
        uiTableAttachments.TabIndex = 4
        '
        'uiAttachments
        '
        Me.uiAttachments.AllowDrop = True
        Me.uiAttachments.AutoScrollStepDelay = 100
        Me.uiAttachments.CheckBoxesAlign = False
        Me.uiAttachments.Columns.Add(Me.uiColumnAttachmentName)
        Me.uiAttachments.Columns.Add(Me.uiColumnAttachmentType)
        Me.uiAttachments.Columns.Add(Me.uiColumnAttachmentCreationDate)
        Me.uiAttachments.Columns.Add(Me.uiColumnAttachmentDetails)
        Me.uiAttachments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiAttachments.FontColumns = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiAttachments.FontGroups = New System.Drawing.Font("Arial", 11.0!)
        Me.uiAttachments.FontItems = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiAttachments.HideSelectionMode = ComponentOwl.BetterListView.BetterListViewHideSelectionMode.Disable
        Me.uiAttachments.Location = New System.Drawing.Point(0, 47)
        Me.uiAttachments.Margin = New System.Windows.Forms.Padding(0)
        Me.uiAttachments.MouseWheelScrollExtent = 3.0!
        Me.uiAttachments.Name = "uiAttachmentsList"
        Me.uiAttachments.SearchSettings = New ComponentOwl.BetterListView.BetterListViewSearchSettings(ComponentOwl.BetterListView.BetterListViewSearchMode.Prefix, ComponentOwl.BetterListView.BetterListViewSearchOptions.UpdateSearchHighlight, New Integer() {})
        Me.uiAttachments.Size = New System.Drawing.Size(564, 404)
        Me.uiAttachments.SubItemFocusBehavior = ComponentOwl.BetterListView.BetterListViewSubItemFocusBehavior.None
        Me.uiAttachments.TabIndex = 0
        '
        'uiColumnAttachmentName
        '
        Me.uiColumnAttachmentName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiColumnAttachmentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiColumnAttachmentName.MinimumWidth = 100
        Me.uiColumnAttachmentName.Name = "uiColumnAttachmentName"
        Me.uiColumnAttachmentName.Text = "Name"
        Me.uiColumnAttachmentName.Width = 150
        '
        'uiColumnAttachmentType
        '
        Me.uiColumnAttachmentType.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiColumnAttachmentType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiColumnAttachmentType.MinimumWidth = 60
        Me.uiColumnAttachmentType.Name = "uiColumnAttachmentKind"
        Me.uiColumnAttachmentType.Text = "Type"
        Me.uiColumnAttachmentType.Width = 65
        '
        'uiColumnAttachmentCreationDate
        '
        Me.uiColumnAttachmentCreationDate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiColumnAttachmentCreationDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiColumnAttachmentCreationDate.Name = "uiColumnAttachmentCreationDate"
        Me.uiColumnAttachmentCreationDate.Style = ComponentOwl.BetterListView.BetterListViewColumnHeaderStyle.Nonclickable
        Me.uiColumnAttachmentCreationDate.Text = "Added"
        Me.uiColumnAttachmentCreationDate.Width = 65
        '
        'uiColumnAttachmentDetails
        '
        Me.uiColumnAttachmentDetails.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiColumnAttachmentDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiColumnAttachmentDetails.MinimumWidth = 60
        Me.uiColumnAttachmentDetails.Name = "uiColumnAttachmentDetails"
        Me.uiColumnAttachmentDetails.Text = "File/URL"
        Me.uiColumnAttachmentDetails.Width = 230
        '
        'uiBarDockAttachments
        '
        Me.uiBarDockAttachments.AutoSize = True
        Me.uiBarDockAttachments.CausesValidation = False
        Me.uiBarDockAttachments.Dock = System.Windows.Forms.DockStyle.Top
        Me.uiBarDockAttachments.Location = New System.Drawing.Point(0, 0)
        Me.uiBarDockAttachments.Margin = New System.Windows.Forms.Padding(0)
        Me.uiBarDockAttachments.Name = "uiBarDockAttachments"
        Me.uiBarDockAttachments.Size = New System.Drawing.Size(564, 47)
        Me.uiBarDockAttachments.Text = "Control bar dock"
        '
        'uiTableReminders
        '
        uiTableReminders.AutoSize = True
        uiTableReminders.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        uiTableReminders.ColumnCount = 1
        uiTableReminders.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiTableReminders.Controls.Add(Me.uiLayoutEmailReminders, 0, 9)
        uiTableReminders.Controls.Add(Me.uiLayoutReminderBeforeStart, 0, 7)
        uiTableReminders.Controls.Add(Me.uiLayoutReminderOnStart, 0, 6)
        uiTableReminders.Controls.Add(Me.uiLayoutReminderBeforeDue, 0, 4)
        uiTableReminders.Controls.Add(Me.uiLayoutReminderOnDue, 0, 3)
        uiTableReminders.Controls.Add(Me.uiInputSimpleReminder, 0, 0)
        uiTableReminders.Controls.Add(Me.uiLayoutReminderAt, 0, 1)
        uiTableReminders.Controls.Add(Me.uiSeparatorReminderSimple, 0, 2)
        uiTableReminders.Controls.Add(Me.uiSeparatorReminderDue, 0, 5)
        uiTableReminders.Controls.Add(Me.uiSeparatorReminderStart, 0, 8)
        uiTableReminders.Dock = System.Windows.Forms.DockStyle.Fill
        uiTableReminders.Location = New System.Drawing.Point(3, 3)
        uiTableReminders.Margin = New System.Windows.Forms.Padding(0)
        uiTableReminders.Name = "uiTableReminders"
        uiTableReminders.Padding = New System.Windows.Forms.Padding(0, 0, 0, 8)
        uiTableReminders.RowCount = 11
        uiTableReminders.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiTableReminders.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiTableReminders.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiTableReminders.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiTableReminders.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiTableReminders.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiTableReminders.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiTableReminders.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiTableReminders.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiTableReminders.RowStyles.Add(New System.Windows.Forms.RowStyle())
        uiTableReminders.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        uiTableReminders.Size = New System.Drawing.Size(568, 455)
        uiTableReminders.TabIndex = 46
        '
        'uiLayoutEmailReminders
        '
        Me.uiLayoutEmailReminders.AutoSize = True
        Me.uiLayoutEmailReminders.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayoutEmailReminders.Controls.Add(Me.uiLabelEmailReminderToAssignee)
        Me.uiLayoutEmailReminders.Controls.Add(Me.uiInputEmailReminder)
        Me.uiLayoutEmailReminders.Controls.Add(Me.uiInputEmailReminderToAssignee)
        Me.uiLayoutEmailReminders.Controls.Add(Me.uiActionConfigureSmtp)
        Me.uiLayoutEmailReminders.Location = New System.Drawing.Point(0, 208)
        Me.uiLayoutEmailReminders.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayoutEmailReminders.Name = "uiLayoutEmailReminders"
        Me.uiLayoutEmailReminders.Size = New System.Drawing.Size(415, 32)
        Me.uiLayoutEmailReminders.TabIndex = 12
        '
        'uiLabelEmailReminderToAssignee
        '
        Me.uiLabelEmailReminderToAssignee.Appearance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiLabelEmailReminderToAssignee.Appearance.Image = My.Resources.Resources.Mail_16
        Me.uiLabelEmailReminderToAssignee.Appearance.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uiLabelEmailReminderToAssignee.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.uiLabelEmailReminderToAssignee.Location = New System.Drawing.Point(3, 3)
        Me.uiLabelEmailReminderToAssignee.Name = "uiLabelEmailReminderToAssignee"
        Me.uiLabelEmailReminderToAssignee.Padding = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.uiLabelEmailReminderToAssignee.Size = New System.Drawing.Size(140, 26)
        Me.uiLabelEmailReminderToAssignee.TabIndex = 47
        Me.uiLabelEmailReminderToAssignee.Text = "Also remind on e-mail:"
        '
        'uiInputEmailReminder
        '
        Me.uiInputEmailReminder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputEmailReminder.AutoSize = True
        Me.uiInputEmailReminder.Enabled = False
        Me.uiInputEmailReminder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputEmailReminder.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiInputEmailReminder.Location = New System.Drawing.Point(156, 9)
        Me.uiInputEmailReminder.Margin = New System.Windows.Forms.Padding(10, 8, 0, 0)
        Me.uiInputEmailReminder.Name = "uiInputEmailReminder"
        Me.uiInputEmailReminder.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.uiInputEmailReminder.Size = New System.Drawing.Size(46, 22)
        Me.uiInputEmailReminder.TabIndex = 7
        Me.uiInputEmailReminder.Tag = "10004"
        Me.uiInputEmailReminder.Text = "Owner"
        Me.uiToolTip.SetToolTip(Me.uiInputEmailReminder, "Send reminder to the owner during task reminder.")
        Me.uiInputEmailReminder.UseVisualStyleBackColor = True
        '
        'uiInputEmailReminderToAssignee
        '
        Me.uiInputEmailReminderToAssignee.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputEmailReminderToAssignee.AutoSize = True
        Me.uiInputEmailReminderToAssignee.Enabled = False
        Me.uiInputEmailReminderToAssignee.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputEmailReminderToAssignee.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiInputEmailReminderToAssignee.Location = New System.Drawing.Point(212, 9)
        Me.uiInputEmailReminderToAssignee.Margin = New System.Windows.Forms.Padding(10, 8, 0, 0)
        Me.uiInputEmailReminderToAssignee.Name = "uiInputEmailReminderToAssignee"
        Me.uiInputEmailReminderToAssignee.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.uiInputEmailReminderToAssignee.Size = New System.Drawing.Size(81, 22)
        Me.uiInputEmailReminderToAssignee.TabIndex = 46
        Me.uiInputEmailReminderToAssignee.Tag = "10004"
        Me.uiInputEmailReminderToAssignee.Text = "Assignee"
        Me.uiToolTip.SetToolTip(Me.uiInputEmailReminderToAssignee, resources.GetString("uiInputEmailReminderToAssignee.ToolTip"))
        Me.uiInputEmailReminderToAssignee.UseVisualStyleBackColor = True
        '
        'uiActionConfigureSmtp
        '
        Me.uiActionConfigureSmtp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uiActionConfigureSmtp.AutoSize = True
        Me.uiActionConfigureSmtp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.uiActionConfigureSmtp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionConfigureSmtp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uiActionConfigureSmtp.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.uiActionConfigureSmtp.Location = New System.Drawing.Point(301, 11)
        Me.uiActionConfigureSmtp.Margin = New System.Windows.Forms.Padding(8, 8, 8, 0)
        Me.uiActionConfigureSmtp.Name = "uiActionConfigureSmtp"
        Me.uiActionConfigureSmtp.Size = New System.Drawing.Size(106, 18)
        Me.uiActionConfigureSmtp.TabIndex = 45
        Me.uiActionConfigureSmtp.TabStop = True
        Me.uiActionConfigureSmtp.Text = "Configure e-mail"
        Me.uiActionConfigureSmtp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiToolTip.SetToolTip(Me.uiActionConfigureSmtp, "Configure SMTP server in order to be able to sends reminders via e-mail.")
        Me.uiActionConfigureSmtp.Visible = False
        '
        'uiLayoutReminderBeforeStart
        '
        Me.uiLayoutReminderBeforeStart.AutoSize = True
        Me.uiLayoutReminderBeforeStart.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayoutReminderBeforeStart.Controls.Add(Me.uiInputBeforeStartReminder)
        Me.uiLayoutReminderBeforeStart.Controls.Add(Me.uiInputBeforeStartReminderAdvance)
        Me.uiLayoutReminderBeforeStart.Controls.Add(Me.uiLabelBeforeStartReminderAdvance)
        Me.uiLayoutReminderBeforeStart.Controls.Add(Me.uiLabelBeforeStartReminder)
        Me.uiLayoutReminderBeforeStart.Location = New System.Drawing.Point(0, 177)
        Me.uiLayoutReminderBeforeStart.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.uiLayoutReminderBeforeStart.Name = "uiLayoutReminderBeforeStart"
        Me.uiLayoutReminderBeforeStart.Size = New System.Drawing.Size(442, 22)
        Me.uiLayoutReminderBeforeStart.TabIndex = 7
        '
        'uiInputBeforeStartReminder
        '
        Me.uiInputBeforeStartReminder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputBeforeStartReminder.AutoSize = True
        Me.uiInputBeforeStartReminder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputBeforeStartReminder.Location = New System.Drawing.Point(10, 0)
        Me.uiInputBeforeStartReminder.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.uiInputBeforeStartReminder.Name = "uiInputBeforeStartReminder"
        Me.uiInputBeforeStartReminder.Size = New System.Drawing.Size(186, 22)
        Me.uiInputBeforeStartReminder.TabIndex = 1
        Me.uiInputBeforeStartReminder.Text = "Remind in advance of start by"
        Me.uiToolTip.SetToolTip(Me.uiInputBeforeStartReminder, "Remind the assignee before the task's starting date by the specified amount" &
                " of time.")
        Me.uiInputBeforeStartReminder.UseVisualStyleBackColor = True
        '
        'uiInputBeforeStartReminderAdvance
        '
        Me.uiInputBeforeStartReminderAdvance.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputBeforeStartReminderAdvance.AutoSize = True
        Me.uiInputBeforeStartReminderAdvance.Location = New System.Drawing.Point(196, 0)
        Me.uiInputBeforeStartReminderAdvance.Margin = New System.Windows.Forms.Padding(0)
        Me.uiInputBeforeStartReminderAdvance.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.uiInputBeforeStartReminderAdvance.Name = "uiInputBeforeStartReminderAdvance"
        Me.uiInputBeforeStartReminderAdvance.Size = New System.Drawing.Size(42, 21)
        Me.uiInputBeforeStartReminderAdvance.TabIndex = 2
        Me.uiInputBeforeStartReminderAdvance.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.uiInputBeforeStartReminderAdvance.Visible = False
        '
        'uiLabelBeforeStartReminderAdvance
        '
        Me.uiLabelBeforeStartReminderAdvance.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiLabelBeforeStartReminderAdvance.AutoSize = True
        Me.uiLabelBeforeStartReminderAdvance.Location = New System.Drawing.Point(242, 2)
        Me.uiLabelBeforeStartReminderAdvance.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.uiLabelBeforeStartReminderAdvance.Name = "uiLabelBeforeStartReminderAdvance"
        Me.uiLabelBeforeStartReminderAdvance.Size = New System.Drawing.Size(32, 18)
        Me.uiLabelBeforeStartReminderAdvance.TabIndex = 31
        Me.uiLabelBeforeStartReminderAdvance.Text = "days"
        Me.uiLabelBeforeStartReminderAdvance.Visible = False
        '
        'uiLabelBeforeStartReminder
        '
        Me.uiLabelBeforeStartReminder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiLabelBeforeStartReminder.AutoSize = True
        Me.uiLabelBeforeStartReminder.BackColor = System.Drawing.SystemColors.Info
        Me.uiLabelBeforeStartReminder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelBeforeStartReminder.ForeColor = System.Drawing.SystemColors.InfoText
        Me.uiLabelBeforeStartReminder.Location = New System.Drawing.Point(282, 0)
        Me.uiLabelBeforeStartReminder.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.uiLabelBeforeStartReminder.Name = "uiLabelBeforeStartReminder"
        Me.uiLabelBeforeStartReminder.Padding = New System.Windows.Forms.Padding(2)
        Me.uiLabelBeforeStartReminder.Size = New System.Drawing.Size(152, 22)
        Me.uiLabelBeforeStartReminder.TabIndex = 34
        Me.uiLabelBeforeStartReminder.Text = "minutes before start"
        Me.uiLabelBeforeStartReminder.Visible = False
        '
        'uiLayoutReminderOnStart
        '
        Me.uiLayoutReminderOnStart.AutoSize = True
        Me.uiLayoutReminderOnStart.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayoutReminderOnStart.Controls.Add(Me.uiInputOnStartReminder)
        Me.uiLayoutReminderOnStart.Controls.Add(Me.uiLabelOnStartReminder)
        Me.uiLayoutReminderOnStart.Location = New System.Drawing.Point(0, 139)
        Me.uiLayoutReminderOnStart.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayoutReminderOnStart.Name = "uiLayoutReminderOnStart"
        Me.uiLayoutReminderOnStart.Size = New System.Drawing.Size(353, 30)
        Me.uiLayoutReminderOnStart.TabIndex = 6
        '
        'uiInputOnStartReminder
        '
        Me.uiInputOnStartReminder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputOnStartReminder.AutoSize = True
        Me.uiInputOnStartReminder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputOnStartReminder.Location = New System.Drawing.Point(10, 8)
        Me.uiInputOnStartReminder.Margin = New System.Windows.Forms.Padding(10, 8, 8, 0)
        Me.uiInputOnStartReminder.Name = "uiInputOnStartReminder"
        Me.uiInputOnStartReminder.Size = New System.Drawing.Size(162, 22)
        Me.uiInputOnStartReminder.TabIndex = 0
        Me.uiInputOnStartReminder.Tag = "10004"
        Me.uiInputOnStartReminder.Text = "Remind on task start"
        Me.uiToolTip.SetToolTip(Me.uiInputOnStartReminder, "Remind the assignee on the task's starting date. The reminder is sent at the time" &
                " specified below when a date is selected and in the morning if no time has been " &
                "specified.")
        Me.uiInputOnStartReminder.UseVisualStyleBackColor = True
        '
        'uiLabelOnStartReminder
        '
        Me.uiLabelOnStartReminder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiLabelOnStartReminder.AutoSize = True
        Me.uiLabelOnStartReminder.BackColor = System.Drawing.SystemColors.Info
        Me.uiLabelOnStartReminder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelOnStartReminder.ForeColor = System.Drawing.SystemColors.InfoText
        Me.uiLabelOnStartReminder.Location = New System.Drawing.Point(188, 8)
        Me.uiLabelOnStartReminder.Margin = New System.Windows.Forms.Padding(8, 8, 8, 0)
        Me.uiLabelOnStartReminder.Name = "uiLabelOnStartReminder"
        Me.uiLabelOnStartReminder.Padding = New System.Windows.Forms.Padding(2)
        Me.uiLabelOnStartReminder.Size = New System.Drawing.Size(157, 22)
        Me.uiLabelOnStartReminder.TabIndex = 30
        Me.uiLabelOnStartReminder.Text = "at selected time"
        Me.uiLabelOnStartReminder.Visible = False
        '
        'uiLayoutReminderBeforeDue
        '
        Me.uiLayoutReminderBeforeDue.AutoSize = True
        Me.uiLayoutReminderBeforeDue.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayoutReminderBeforeDue.Controls.Add(Me.uiInputBeforeDueReminder)
        Me.uiLayoutReminderBeforeDue.Controls.Add(Me.uiInputBeforeDueReminderAdvance)
        Me.uiLayoutReminderBeforeDue.Controls.Add(Me.uiLabelBeforeDueReminderAdvance)
        Me.uiLayoutReminderBeforeDue.Controls.Add(Me.uiLabelBeforeDueReminder)
        Me.uiLayoutReminderBeforeDue.Location = New System.Drawing.Point(0, 108)
        Me.uiLayoutReminderBeforeDue.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.uiLayoutReminderBeforeDue.Name = "uiLayoutReminderBeforeDue"
        Me.uiLayoutReminderBeforeDue.Size = New System.Drawing.Size(435, 22)
        Me.uiLayoutReminderBeforeDue.TabIndex = 4
        '
        'uiInputBeforeDueReminder
        '
        Me.uiInputBeforeDueReminder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputBeforeDueReminder.AutoSize = True
        Me.uiInputBeforeDueReminder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputBeforeDueReminder.Location = New System.Drawing.Point(10, 0)
        Me.uiInputBeforeDueReminder.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.uiInputBeforeDueReminder.Name = "uiInputBeforeDueReminder"
        Me.uiInputBeforeDueReminder.Size = New System.Drawing.Size(179, 22)
        Me.uiInputBeforeDueReminder.TabIndex = 1
        Me.uiInputBeforeDueReminder.Text = "Remind before due date by"
        Me.uiToolTip.SetToolTip(Me.uiInputBeforeDueReminder, "Remind the assignee before the task's due date by the specified time elapse.")
        Me.uiInputBeforeDueReminder.UseVisualStyleBackColor = True
        '
        'uiInputBeforeDueReminderAdvance
        '
        Me.uiInputBeforeDueReminderAdvance.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputBeforeDueReminderAdvance.AutoSize = True
        Me.uiInputBeforeDueReminderAdvance.Location = New System.Drawing.Point(189, 0)
        Me.uiInputBeforeDueReminderAdvance.Margin = New System.Windows.Forms.Padding(0)
        Me.uiInputBeforeDueReminderAdvance.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.uiInputBeforeDueReminderAdvance.Name = "uiInputBeforeDueReminderAdvance"
        Me.uiInputBeforeDueReminderAdvance.Size = New System.Drawing.Size(42, 21)
        Me.uiInputBeforeDueReminderAdvance.TabIndex = 2
        Me.uiInputBeforeDueReminderAdvance.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.uiInputBeforeDueReminderAdvance.Visible = False
        '
        'uiLabelBeforeDueReminderAdvance
        '
        Me.uiLabelBeforeDueReminderAdvance.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiLabelBeforeDueReminderAdvance.AutoSize = True
        Me.uiLabelBeforeDueReminderAdvance.Location = New System.Drawing.Point(235, 2)
        Me.uiLabelBeforeDueReminderAdvance.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.uiLabelBeforeDueReminderAdvance.Name = "uiLabelBeforeDueReminderAdvance"
        Me.uiLabelBeforeDueReminderAdvance.Size = New System.Drawing.Size(32, 18)
        Me.uiLabelBeforeDueReminderAdvance.TabIndex = 30
        Me.uiLabelBeforeDueReminderAdvance.Text = "days"
        Me.uiLabelBeforeDueReminderAdvance.Visible = False
        '
        'uiLabelBeforeDueReminder
        '
        Me.uiLabelBeforeDueReminder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiLabelBeforeDueReminder.AutoSize = True
        Me.uiLabelBeforeDueReminder.BackColor = System.Drawing.SystemColors.Info
        Me.uiLabelBeforeDueReminder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelBeforeDueReminder.ForeColor = System.Drawing.SystemColors.InfoText
        Me.uiLabelBeforeDueReminder.Location = New System.Drawing.Point(275, 0)
        Me.uiLabelBeforeDueReminder.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.uiLabelBeforeDueReminder.Name = "uiLabelBeforeDueReminder"
        Me.uiLabelBeforeDueReminder.Padding = New System.Windows.Forms.Padding(2)
        Me.uiLabelBeforeDueReminder.Size = New System.Drawing.Size(152, 22)
        Me.uiLabelBeforeDueReminder.TabIndex = 31
        Me.uiLabelBeforeDueReminder.Text = "minutes before due"
        Me.uiLabelBeforeDueReminder.Visible = False
        '
        'uiLayoutReminderOnDue
        '
        Me.uiLayoutReminderOnDue.AutoSize = True
        Me.uiLayoutReminderOnDue.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayoutReminderOnDue.Controls.Add(Me.uiInputOnDueReminder)
        Me.uiLayoutReminderOnDue.Controls.Add(Me.uiLabelOnDueReminder)
        Me.uiLayoutReminderOnDue.Location = New System.Drawing.Point(0, 70)
        Me.uiLayoutReminderOnDue.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayoutReminderOnDue.Name = "uiLayoutReminderOnDue"
        Me.uiLayoutReminderOnDue.Size = New System.Drawing.Size(341, 30)
        Me.uiLayoutReminderOnDue.TabIndex = 2
        '
        'uiInputOnDueReminder
        '
        Me.uiInputOnDueReminder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputOnDueReminder.AutoSize = True
        Me.uiInputOnDueReminder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputOnDueReminder.Location = New System.Drawing.Point(10, 8)
        Me.uiInputOnDueReminder.Margin = New System.Windows.Forms.Padding(10, 8, 8, 0)
        Me.uiInputOnDueReminder.Name = "uiInputOnDueReminder"
        Me.uiInputOnDueReminder.Size = New System.Drawing.Size(155, 22)
        Me.uiInputOnDueReminder.TabIndex = 0
        Me.uiInputOnDueReminder.Tag = "10004"
        Me.uiInputOnDueReminder.Text = "Remind on due date"
        Me.uiToolTip.SetToolTip(Me.uiInputOnDueReminder, "Remind the assignee on the task's due date.")
        Me.uiInputOnDueReminder.UseVisualStyleBackColor = True
        '
        'uiLabelOnDueReminder
        '
        Me.uiLabelOnDueReminder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiLabelOnDueReminder.AutoSize = True
        Me.uiLabelOnDueReminder.BackColor = System.Drawing.SystemColors.Info
        Me.uiLabelOnDueReminder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelOnDueReminder.ForeColor = System.Drawing.SystemColors.InfoText
        Me.uiLabelOnDueReminder.Location = New System.Drawing.Point(181, 8)
        Me.uiLabelOnDueReminder.Margin = New System.Windows.Forms.Padding(8, 8, 8, 0)
        Me.uiLabelOnDueReminder.Name = "uiLabelOnDueReminder"
        Me.uiLabelOnDueReminder.Padding = New System.Windows.Forms.Padding(2)
        Me.uiLabelOnDueReminder.Size = New System.Drawing.Size(152, 22)
        Me.uiLabelOnDueReminder.TabIndex = 27
        Me.uiLabelOnDueReminder.Text = "minutes before due"
        Me.uiLabelOnDueReminder.Visible = False
        '
        'uiInputSimpleReminder
        '
        Me.uiInputSimpleReminder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputSimpleReminder.AutoSize = True
        Me.uiInputSimpleReminder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputSimpleReminder.Location = New System.Drawing.Point(10, 8)
        Me.uiInputSimpleReminder.Margin = New System.Windows.Forms.Padding(10, 8, 8, 0)
        Me.uiInputSimpleReminder.Name = "uiInputSimpleReminder"
        Me.uiInputSimpleReminder.Size = New System.Drawing.Size(116, 22)
        Me.uiInputSimpleReminder.TabIndex = 0
        Me.uiInputSimpleReminder.Text = "Remind me at"
        Me.uiToolTip.SetToolTip(Me.uiInputSimpleReminder, "When activated a reminder will be sent at the specified date and time.")
        Me.uiInputSimpleReminder.UseVisualStyleBackColor = True
        '
        'uiLayoutReminderAt
        '
        Me.uiLayoutReminderAt.AutoSize = True
        Me.uiLayoutReminderAt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayoutReminderAt.Controls.Add(Me.uiInputSimpleReminderTime)
        Me.uiLayoutReminderAt.Controls.Add(Me.uiActionSimpleReminderTimePresets)
        Me.uiLayoutReminderAt.Controls.Add(Me.uiInputSimpleReminderDate)
        Me.uiLayoutReminderAt.Controls.Add(Me.uiActionReminderDatePresets)
        Me.uiLayoutReminderAt.Controls.Add(Me.uiLabelSimpleReminder)
        Me.uiLayoutReminderAt.Location = New System.Drawing.Point(0, 30)
        Me.uiLayoutReminderAt.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayoutReminderAt.Name = "uiLayoutReminderAt"
        Me.uiLayoutReminderAt.Size = New System.Drawing.Size(501, 31)
        Me.uiLayoutReminderAt.TabIndex = 1
        '
        'uiInputSimpleReminderTime
        '
        Me.uiInputSimpleReminderTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputSimpleReminderTime.CalendarFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputSimpleReminderTime.CustomFormat = "HH:mm"
        Me.uiInputSimpleReminderTime.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputSimpleReminderTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.uiInputSimpleReminderTime.Location = New System.Drawing.Point(32, 4)
        Me.uiInputSimpleReminderTime.Margin = New System.Windows.Forms.Padding(32, 4, 0, 0)
        Me.uiInputSimpleReminderTime.Name = "uiInputSimpleReminderTime"
        Me.uiInputSimpleReminderTime.ShowUpDown = True
        Me.uiInputSimpleReminderTime.Size = New System.Drawing.Size(102, 26)
        Me.uiInputSimpleReminderTime.TabIndex = 1
        '
        'uiActionSimpleReminderTimePresets
        '
        Me.uiActionSimpleReminderTimePresets.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiActionSimpleReminderTimePresets.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionSimpleReminderTimePresets.Image = My.Resources.Resources.Time_Preset_16
        Me.uiActionSimpleReminderTimePresets.Location = New System.Drawing.Point(142, 4)
        Me.uiActionSimpleReminderTimePresets.Margin = New System.Windows.Forms.Padding(8, 4, 8, 0)
        Me.uiActionSimpleReminderTimePresets.Name = "uiActionSimpleReminderTimePresets"
        Me.uiActionSimpleReminderTimePresets.Size = New System.Drawing.Size(30, 27)
        Me.uiActionSimpleReminderTimePresets.TabIndex = 2
        Me.uiToolTip.SetToolTip(Me.uiActionSimpleReminderTimePresets, "Show pre defined relative times")
        Me.uiActionSimpleReminderTimePresets.UseVisualStyleBackColor = True
        '
        'uiInputSimpleReminderDate
        '
        Me.uiInputSimpleReminderDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputSimpleReminderDate.CalendarFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputSimpleReminderDate.CustomFormat = ""
        Me.uiInputSimpleReminderDate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputSimpleReminderDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uiInputSimpleReminderDate.Location = New System.Drawing.Point(188, 4)
        Me.uiInputSimpleReminderDate.Margin = New System.Windows.Forms.Padding(8, 4, 0, 0)
        Me.uiInputSimpleReminderDate.Name = "uiInputSimpleReminderDate"
        Me.uiInputSimpleReminderDate.Size = New System.Drawing.Size(118, 26)
        Me.uiInputSimpleReminderDate.TabIndex = 3
        '
        'uiActionReminderDatePresets
        '
        Me.uiActionReminderDatePresets.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiActionReminderDatePresets.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionReminderDatePresets.Image = My.Resources.Resources.Date_Preset_16
        Me.uiActionReminderDatePresets.Location = New System.Drawing.Point(314, 4)
        Me.uiActionReminderDatePresets.Margin = New System.Windows.Forms.Padding(8, 4, 0, 0)
        Me.uiActionReminderDatePresets.Name = "uiActionReminderDatePresets"
        Me.uiActionReminderDatePresets.Size = New System.Drawing.Size(29, 27)
        Me.uiActionReminderDatePresets.TabIndex = 4
        Me.uiToolTip.SetToolTip(Me.uiActionReminderDatePresets, "Show pre defined relative dates")
        Me.uiActionReminderDatePresets.UseVisualStyleBackColor = True
        '
        'uiLabelSimpleReminder
        '
        Me.uiLabelSimpleReminder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiLabelSimpleReminder.AutoSize = True
        Me.uiLabelSimpleReminder.BackColor = System.Drawing.SystemColors.Info
        Me.uiLabelSimpleReminder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelSimpleReminder.ForeColor = System.Drawing.SystemColors.InfoText
        Me.uiLabelSimpleReminder.Location = New System.Drawing.Point(351, 6)
        Me.uiLabelSimpleReminder.Margin = New System.Windows.Forms.Padding(8, 4, 8, 0)
        Me.uiLabelSimpleReminder.Name = "uiLabelSimpleReminder"
        Me.uiLabelSimpleReminder.Padding = New System.Windows.Forms.Padding(2)
        Me.uiLabelSimpleReminder.Size = New System.Drawing.Size(142, 22)
        Me.uiLabelSimpleReminder.TabIndex = 19
        Me.uiLabelSimpleReminder.Text = "Remind me at:"
        '
        'uiSeparatorReminderSimple
        '
        Me.uiSeparatorReminderSimple.AutoSize = True
        Me.uiSeparatorReminderSimple.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiSeparatorReminderSimple.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.uiSeparatorReminderSimple.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiSeparatorReminderSimple.Location = New System.Drawing.Point(8, 69)
        Me.uiSeparatorReminderSimple.Margin = New System.Windows.Forms.Padding(8, 8, 8, 0)
        Me.uiSeparatorReminderSimple.MinimumSize = New System.Drawing.Size(1, 1)
        Me.uiSeparatorReminderSimple.Name = "uiSeparatorReminderSimple"
        Me.uiSeparatorReminderSimple.Size = New System.Drawing.Size(552, 1)
        Me.uiSeparatorReminderSimple.TabIndex = 9
        '
        'uiSeparatorReminderDue
        '
        Me.uiSeparatorReminderDue.AutoSize = True
        Me.uiSeparatorReminderDue.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiSeparatorReminderDue.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.uiSeparatorReminderDue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiSeparatorReminderDue.Location = New System.Drawing.Point(8, 138)
        Me.uiSeparatorReminderDue.Margin = New System.Windows.Forms.Padding(8, 8, 8, 0)
        Me.uiSeparatorReminderDue.MinimumSize = New System.Drawing.Size(1, 1)
        Me.uiSeparatorReminderDue.Name = "uiSeparatorReminderDue"
        Me.uiSeparatorReminderDue.Size = New System.Drawing.Size(552, 1)
        Me.uiSeparatorReminderDue.TabIndex = 10
        '
        'uiSeparatorReminderStart
        '
        Me.uiSeparatorReminderStart.AutoSize = True
        Me.uiSeparatorReminderStart.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiSeparatorReminderStart.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.uiSeparatorReminderStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiSeparatorReminderStart.Location = New System.Drawing.Point(8, 207)
        Me.uiSeparatorReminderStart.Margin = New System.Windows.Forms.Padding(8, 8, 8, 0)
        Me.uiSeparatorReminderStart.MinimumSize = New System.Drawing.Size(1, 1)
        Me.uiSeparatorReminderStart.Name = "uiSeparatorReminderStart"
        Me.uiSeparatorReminderStart.Size = New System.Drawing.Size(552, 1)
        Me.uiSeparatorReminderStart.TabIndex = 11
        '
        'uiInputNote
        '
        Me.uiInputNote.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.uiInputNote.DetectUrls = True
        Me.uiInputNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiInputNote.EnableAutoDragDrop = True
        Me.uiInputNote.HideSelection = False
        Me.uiInputNote.Location = New System.Drawing.Point(5, 36)
        Me.uiInputNote.Margin = New System.Windows.Forms.Padding(0)
        Me.uiInputNote.MenuManager = Me.uiBarManager
        Me.uiInputNote.Modified = True
        Me.uiInputNote.Name = "uiInputNote"
        Me.uiInputNote.Options.Behavior.Drop = DevExpress.XtraRichEdit.DocumentCapability.Enabled
        Me.uiInputNote.Options.HorizontalScrollbar.Visibility = DevExpress.XtraRichEdit.RichEditScrollbarVisibility.Hidden
        Me.uiInputNote.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.uiInputNote.SelectionBackColor = System.Drawing.Color.Transparent
        Me.uiInputNote.SelectionColor = System.Drawing.Color.Transparent
        Me.uiInputNote.Size = New System.Drawing.Size(564, 420)
        Me.uiInputNote.TabIndex = 1
        '
        'uiBarManager
        '
        Me.uiBarManager.AllowCustomization = False
        Me.uiBarManager.AllowMoveBarOnToolbar = False
        Me.uiBarManager.AllowQuickCustomization = False
        Me.uiBarManager.AllowShowToolbarsPopup = False
        Me.uiBarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.uiBarNote, Me.uiBarAttachments})
        Me.uiBarManager.Categories.AddRange(New DevExpress.XtraBars.BarManagerCategory() {New DevExpress.XtraBars.BarManagerCategory("Notes", New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")), New DevExpress.XtraBars.BarManagerCategory("Attachments", New System.Guid("a5b3368c-bbbb-41b7-ba5f-4c86bf977de6")), New DevExpress.XtraBars.BarManagerCategory("Default", New System.Guid("a5b3368c-4abd-41b7-ba5f-4c86bf977de6"))})
        Me.uiBarManager.DockControls.Add(Me.barDockControlTop)
        Me.uiBarManager.DockControls.Add(Me.barDockControlBottom)
        Me.uiBarManager.DockControls.Add(Me.barDockControlLeft)
        Me.uiBarManager.DockControls.Add(Me.barDockControlRight)
        Me.uiBarManager.DockControls.Add(Me.uiBarDockNote)
        Me.uiBarManager.DockControls.Add(Me.uiBarDockAttachments)
        Me.uiBarManager.Form = Me
        Me.uiBarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.notesBarInsertMenu, Me.notesBarBold, Me.notesBarItalic, Me.notesBarUnderline, Me.notesBarStrike, Me.notesBarBullets, Me.notesBarNumberedList, Me.notesBarMultiList, Me.notesBarFont, Me.notesBarAlignMenu, Me.notesBarIndent, Me.notesBarOutdent, Me.notesBarCut, Me.notesBarCopy, Me.notesBarPaste, Me.notesBarImage, Me.notesBarUrl, Me.notesBarExportMenu, Me.notesBarUndo, Me.notesBarRedo, Me.notesBarSpellCheckerMenu, Me.notesBarFind, Me.notesBarInsertDateTime, Me.notesBarInsertDate, Me.notesBarInsertTime, Me.notesBarInsertLongDate, Me.notesBarInsertLongDateTime, Me.notesBarInsertSeparator, Me.notesBarFontSmall, Me.notesBarFontMedium, Me.notesBarFontLarge, Me.notesBarFontSubheading, Me.notesBarFontHeading, Me.notesBarFontLargestHeading, Me.notesBarAlignLeft, Me.notesBarAlignRight, Me.notesBarAlignCenter, Me.notesBarExport, Me.notesBarImport, Me.notesBarImportAppend, Me.notesBarPrint, Me.notesBarPrintPreview, Me.notesBarFormatRemoveSelection, Me.notesBarFormatRemove, Me.notesBarClear, Me.notesBarSpellCheck, Me.notesBarAutoSpellCheck, Me.notesBarLanguageMenu, Me.notesBarLanguageDownload, Me.notesBarLanguageEnglish, Me.notesBarFontSize, Me.attachBarMenu, Me.attachBarLaunch, Me.attachBarDelete, Me.attachBarViewIcons, Me.attachBarViewDetails, Me.attachBarAddShortcut, Me.attachBarAddFile, Me.attachBarAddFolder, Me.attachBarAddEmail, Me.attachBarAddWebsite, Me.attachBarPaste, Me.attachBarViewMode, Me.uiColumnsMenuMore, Me.uiColumnsMenuOptions, Me.uiActionBasicColumns, Me.uiActionAllColumns, Me.uiActionAutoColumns, Me.uiTimePresetsMenuAt, Me.notesBarInsertTable, Me.notesBarForeColor, Me.notesBarBackColor})
        Me.uiBarManager.MaxItemId = 150
        Me.uiBarManager.ShowFullMenus = True
        '
        'uiBarNote
        '
        Me.uiBarNote.BarName = "Custom 3"
        Me.uiBarNote.DockCol = 0
        Me.uiBarNote.DockRow = 0
        Me.uiBarNote.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.uiBarNote.FloatLocation = New System.Drawing.Point(646, 524)
        Me.uiBarNote.FloatSize = New System.Drawing.Size(683, 31)
        Me.uiBarNote.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarInsertMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarBold, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarItalic), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarUnderline), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarStrike), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarForeColor), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarBackColor), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarBullets), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarNumberedList), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarMultiList), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarFontSize, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarAlignMenu, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarIndent, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarOutdent), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarCut, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarCopy), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarPaste), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarImage, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarInsertTable), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarUrl), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarExportMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarUndo, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarRedo), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarSpellCheckerMenu, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarFind)})
        Me.uiBarNote.OptionsBar.AllowQuickCustomization = False
        Me.uiBarNote.OptionsBar.DrawDragBorder = False
        Me.uiBarNote.OptionsBar.UseWholeRow = True
        Me.uiBarNote.StandaloneBarDockControl = Me.uiBarDockNote
        Me.uiBarNote.Text = "Custom 3"
        '
        'notesBarInsertMenu
        '
        Me.notesBarInsertMenu.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.notesBarInsertMenu.Caption = "Insert..."
        Me.notesBarInsertMenu.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarInsertMenu.DropDownControl = Me.uiInsertMenu
        Me.notesBarInsertMenu.Glyph = My.Resources.Resources.DateAndTime_16
        Me.notesBarInsertMenu.Id = 23
        Me.notesBarInsertMenu.Name = "notesBarInsertMenu"
        '
        'uiInsertMenu
        '
        Me.uiInsertMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarInsertDateTime), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarInsertDate), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarInsertTime), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarInsertLongDate, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarInsertLongDateTime), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarInsertSeparator, True)})
        Me.uiInsertMenu.Manager = Me.uiBarManager
        Me.uiInsertMenu.MenuAppearance.AppearanceMenu.Disabled.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiInsertMenu.MenuAppearance.AppearanceMenu.Hovered.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiInsertMenu.MenuAppearance.AppearanceMenu.Normal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiInsertMenu.MenuAppearance.AppearanceMenu.Pressed.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiInsertMenu.Name = "uiInsertMenu"
        '
        'notesBarInsertDateTime
        '
        Me.notesBarInsertDateTime.Caption = "Date and Time"
        Me.notesBarInsertDateTime.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarInsertDateTime.Glyph = My.Resources.Resources.DateAndTime_16
        Me.notesBarInsertDateTime.Id = 253
        Me.notesBarInsertDateTime.Name = "notesBarInsertDateTime"
        Me.notesBarInsertDateTime.ShortcutKeyDisplayString = "Ctrl;Shift;D"
        '
        'notesBarInsertDate
        '
        Me.notesBarInsertDate.Caption = "Date"
        Me.notesBarInsertDate.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarInsertDate.Glyph = My.Resources.Resources.CalendarBlank_16
        Me.notesBarInsertDate.Id = 254
        Me.notesBarInsertDate.Name = "notesBarInsertDate"
        Me.notesBarInsertDate.ShortcutKeyDisplayString = "Ctrl;D"
        '
        'notesBarInsertTime
        '
        Me.notesBarInsertTime.Caption = "Time"
        Me.notesBarInsertTime.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarInsertTime.Glyph = My.Resources.Resources.Clock_16
        Me.notesBarInsertTime.Id = 255
        Me.notesBarInsertTime.Name = "notesBarInsertTime"
        Me.notesBarInsertTime.ShortcutKeyDisplayString = "Ctrl;T"
        '
        'notesBarInsertLongDate
        '
        Me.notesBarInsertLongDate.Caption = "Long Date"
        Me.notesBarInsertLongDate.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarInsertLongDate.Id = 256
        Me.notesBarInsertLongDate.Name = "notesBarInsertLongDate"
        '
        'notesBarInsertLongDateTime
        '
        Me.notesBarInsertLongDateTime.Caption = "Long Date with Time"
        Me.notesBarInsertLongDateTime.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarInsertLongDateTime.Id = 257
        Me.notesBarInsertLongDateTime.Name = "notesBarInsertLongDateTime"
        '
        'notesBarInsertSeparator
        '
        Me.notesBarInsertSeparator.Caption = "Separator"
        Me.notesBarInsertSeparator.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarInsertSeparator.Glyph = My.Resources.Resources.Minus_16
        Me.notesBarInsertSeparator.Id = 258
        Me.notesBarInsertSeparator.Name = "notesBarInsertSeparator"
        Me.notesBarInsertSeparator.ShortcutKeyDisplayString = "Ctrl;Shift;-"
        '
        'notesBarBold
        '
        Me.notesBarBold.Caption = "Bold"
        Me.notesBarBold.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarBold.Glyph = My.Resources.Resources.Bold_16
        Me.notesBarBold.Id = 230
        Me.notesBarBold.Name = "notesBarBold"
        '
        'notesBarItalic
        '
        Me.notesBarItalic.Caption = "Italic"
        Me.notesBarItalic.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarItalic.Glyph = My.Resources.Resources.Italic_16
        Me.notesBarItalic.Id = 231
        Me.notesBarItalic.Name = "notesBarItalic"
        '
        'notesBarUnderline
        '
        Me.notesBarUnderline.Caption = "Underline"
        Me.notesBarUnderline.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarUnderline.Glyph = My.Resources.Resources.Underline_16
        Me.notesBarUnderline.Id = 232
        Me.notesBarUnderline.Name = "notesBarUnderline"
        '
        'notesBarStrike
        '
        Me.notesBarStrike.Caption = "Strike-through"
        Me.notesBarStrike.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarStrike.Glyph = My.Resources.Resources.Strikeout_16
        Me.notesBarStrike.Id = 233
        Me.notesBarStrike.Name = "notesBarStrike"
        '
        'notesBarForeColor
        '
        Me.notesBarForeColor.Id = 114
        Me.notesBarForeColor.Name = "notesBarForeColor"
        '
        'notesBarBackColor
        '
        Me.notesBarBackColor.Id = 117
        Me.notesBarBackColor.Name = "notesBarBackColor"
        toolTipTitleItem1.Text = "Background Color"
        toolTipItem1.LeftIndent = 6
        toolTipItem1.Text = "Press F1 for more help."
        toolTipTitleItem2.LeftIndent = 6
        toolTipTitleItem2.Text = "Change Background Color"
        superToolTip1.Items.Add(toolTipTitleItem1)
        superToolTip1.Items.Add(toolTipItem1)
        superToolTip1.Items.Add(toolTipSeparatorItem1)
        superToolTip1.Items.Add(toolTipTitleItem2)
        Me.notesBarBackColor.SuperTip = superToolTip1
        '
        'notesBarBullets
        '
        Me.notesBarBullets.Caption = "Bullets"
        Me.notesBarBullets.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarBullets.Glyph = My.Resources.Resources.Bullets_16
        Me.notesBarBullets.Id = 234
        Me.notesBarBullets.Name = "notesBarBullets"
        '
        'notesBarNumberedList
        '
        Me.notesBarNumberedList.Caption = "Numbered List"
        Me.notesBarNumberedList.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarNumberedList.Glyph = My.Resources.Resources.Bullets_Numbered_16
        Me.notesBarNumberedList.Id = 235
        Me.notesBarNumberedList.Name = "notesBarNumberedList"
        '
        'notesBarMultiList
        '
        Me.notesBarMultiList.Caption = "Multi-level List"
        Me.notesBarMultiList.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarMultiList.Glyph = My.Resources.Resources.Multi_Level_Numbered_List_16
        Me.notesBarMultiList.Id = 236
        Me.notesBarMultiList.Name = "notesBarMultiList"
        '
        'notesBarFontSize
        '
        Me.notesBarFontSize.Caption = "Font Size"
        Me.notesBarFontSize.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarFontSize.Glyph = My.Resources.Resources.Font_16
        Me.notesBarFontSize.Id = 259
        Me.notesBarFontSize.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarFontSmall), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarFontMedium), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarFontLarge), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarFontSubheading), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarFontHeading), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarFontLargestHeading), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarFont, True)})
        Me.notesBarFontSize.Name = "notesBarFontSize"
        Me.notesBarFontSize.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'notesBarFontSmall
        '
        Me.notesBarFontSmall.Caption = "Small Font"
        Me.notesBarFontSmall.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarFontSmall.Id = 260
        Me.notesBarFontSmall.Name = "notesBarFontSmall"
        Me.notesBarFontSmall.Tag = "2"
        '
        'notesBarFontMedium
        '
        Me.notesBarFontMedium.Caption = "Body Font"
        Me.notesBarFontMedium.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarFontMedium.Id = 261
        Me.notesBarFontMedium.Name = "notesBarFontMedium"
        Me.notesBarFontMedium.Tag = "3"
        '
        'notesBarFontLarge
        '
        Me.notesBarFontLarge.Caption = "Large Font"
        Me.notesBarFontLarge.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarFontLarge.Id = 262
        Me.notesBarFontLarge.Name = "notesBarFontLarge"
        Me.notesBarFontLarge.Tag = "5"
        '
        'notesBarFontSubheading
        '
        Me.notesBarFontSubheading.Caption = "Subheading"
        Me.notesBarFontSubheading.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarFontSubheading.Id = 263
        Me.notesBarFontSubheading.Name = "notesBarFontSubheading"
        Me.notesBarFontSubheading.Tag = "8"
        '
        'notesBarFontHeading
        '
        Me.notesBarFontHeading.Caption = "Heading"
        Me.notesBarFontHeading.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarFontHeading.Id = 264
        Me.notesBarFontHeading.Name = "notesBarFontHeading"
        Me.notesBarFontHeading.Tag = "10"
        '
        'notesBarFontLargestHeading
        '
        Me.notesBarFontLargestHeading.Caption = "Largest Heading"
        Me.notesBarFontLargestHeading.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarFontLargestHeading.Id = 265
        Me.notesBarFontLargestHeading.Name = "notesBarFontLargestHeading"
        Me.notesBarFontLargestHeading.Tag = "20"
        '
        'notesBarFont
        '
        Me.notesBarFont.Caption = "Other..."
        Me.notesBarFont.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarFont.Glyph = My.Resources.Resources.Font_16
        Me.notesBarFont.Id = 266
        Me.notesBarFont.Name = "notesBarFont"
        '
        'notesBarAlignMenu
        '
        Me.notesBarAlignMenu.Caption = "Align Text"
        Me.notesBarAlignMenu.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarAlignMenu.Glyph = My.Resources.Resources.LeftAlignText_16
        Me.notesBarAlignMenu.Id = 240
        Me.notesBarAlignMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarAlignLeft), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarAlignCenter), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarAlignRight)})
        Me.notesBarAlignMenu.Name = "notesBarAlignMenu"
        Me.notesBarAlignMenu.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'notesBarAlignLeft
        '
        Me.notesBarAlignLeft.Caption = "Left Align Text"
        Me.notesBarAlignLeft.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarAlignLeft.Glyph = My.Resources.Resources.LeftAlignText_16
        Me.notesBarAlignLeft.GroupIndex = 42
        Me.notesBarAlignLeft.Id = 270
        Me.notesBarAlignLeft.Name = "notesBarAlignLeft"
        '
        'notesBarAlignCenter
        '
        Me.notesBarAlignCenter.Caption = "Center Text"
        Me.notesBarAlignCenter.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarAlignCenter.Glyph = My.Resources.Resources.CenterText_16
        Me.notesBarAlignCenter.GroupIndex = 42
        Me.notesBarAlignCenter.Id = 274
        Me.notesBarAlignCenter.Name = "notesBarAlignCenter"
        '
        'notesBarAlignRight
        '
        Me.notesBarAlignRight.Caption = "Right Align Text"
        Me.notesBarAlignRight.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarAlignRight.Glyph = My.Resources.Resources.RightAlignText_16
        Me.notesBarAlignRight.GroupIndex = 42
        Me.notesBarAlignRight.Id = 273
        Me.notesBarAlignRight.Name = "notesBarAlignRight"
        '
        'notesBarIndent
        '
        Me.notesBarIndent.Caption = "Increase Indent"
        Me.notesBarIndent.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarIndent.Glyph = My.Resources.Resources.Indent_16
        Me.notesBarIndent.Id = 241
        Me.notesBarIndent.Name = "notesBarIndent"
        '
        'notesBarOutdent
        '
        Me.notesBarOutdent.Caption = "Decrease Indent"
        Me.notesBarOutdent.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarOutdent.Glyph = My.Resources.Resources.Outdent_16
        Me.notesBarOutdent.Id = 242
        Me.notesBarOutdent.Name = "notesBarOutdent"
        '
        'notesBarCut
        '
        Me.notesBarCut.Caption = "Cut"
        Me.notesBarCut.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarCut.Glyph = My.Resources.Resources.Cut_16
        Me.notesBarCut.Id = 243
        Me.notesBarCut.Name = "notesBarCut"
        '
        'notesBarCopy
        '
        Me.notesBarCopy.Caption = "Copy"
        Me.notesBarCopy.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarCopy.Glyph = My.Resources.Resources.Copy_16
        Me.notesBarCopy.Id = 244
        Me.notesBarCopy.Name = "notesBarCopy"
        '
        'notesBarPaste
        '
        Me.notesBarPaste.Caption = "Paste"
        Me.notesBarPaste.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarPaste.Glyph = My.Resources.Resources.Paste_16
        Me.notesBarPaste.Id = 245
        Me.notesBarPaste.Name = "notesBarPaste"
        '
        'notesBarImage
        '
        Me.notesBarImage.Caption = "Insert Picture..."
        Me.notesBarImage.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarImage.Glyph = My.Resources.Resources.Picture_16
        Me.notesBarImage.Id = 246
        Me.notesBarImage.Name = "notesBarImage"
        '
        'notesBarInsertTable
        '
        Me.notesBarInsertTable.Caption = "Insert Table"
        Me.notesBarInsertTable.Id = 38
        Me.notesBarInsertTable.Name = "notesBarInsertTable"
        Me.notesBarInsertTable.SuperTip = superToolTip2
        '
        'notesBarUrl
        '
        Me.notesBarUrl.Caption = "Insert Link..."
        Me.notesBarUrl.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarUrl.Glyph = My.Resources.Resources.Hyperlink_16
        Me.notesBarUrl.Id = 247
        Me.notesBarUrl.Name = "notesBarUrl"
        '
        'notesBarExportMenu
        '
        Me.notesBarExportMenu.Caption = "Export and Print"
        Me.notesBarExportMenu.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarExportMenu.Glyph = My.Resources.Resources.SaveGreen_16
        Me.notesBarExportMenu.Id = 248
        Me.notesBarExportMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarExport), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarImport, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarImportAppend), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarPrint, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarPrintPreview), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarFormatRemoveSelection, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarFormatRemove, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarClear)})
        Me.notesBarExportMenu.Name = "notesBarExportMenu"
        Me.notesBarExportMenu.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'notesBarExport
        '
        Me.notesBarExport.Caption = "Save As..."
        Me.notesBarExport.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarExport.Glyph = My.Resources.Resources.SaveGreen_16
        Me.notesBarExport.Id = 275
        Me.notesBarExport.Name = "notesBarExport"
        '
        'notesBarImport
        '
        Me.notesBarImport.Caption = "Load..."
        Me.notesBarImport.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarImport.Glyph = My.Resources.Resources.OpenFileOrFolder_16
        Me.notesBarImport.Id = 276
        Me.notesBarImport.Name = "notesBarImport"
        '
        'notesBarImportAppend
        '
        Me.notesBarImportAppend.Caption = "Append..."
        Me.notesBarImportAppend.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarImportAppend.Glyph = My.Resources.Resources.AddFolder_16
        Me.notesBarImportAppend.Id = 277
        Me.notesBarImportAppend.Name = "notesBarImportAppend"
        '
        'notesBarPrint
        '
        Me.notesBarPrint.Caption = "Print..."
        Me.notesBarPrint.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarPrint.Glyph = My.Resources.Resources.Printer_16
        Me.notesBarPrint.Id = 278
        Me.notesBarPrint.Name = "notesBarPrint"
        '
        'notesBarPrintPreview
        '
        Me.notesBarPrintPreview.Caption = "Print Preview..."
        Me.notesBarPrintPreview.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarPrintPreview.Id = 279
        Me.notesBarPrintPreview.Name = "notesBarPrintPreview"
        '
        'notesBarFormatRemoveSelection
        '
        Me.notesBarFormatRemoveSelection.Caption = "Remove Formatting from Selection"
        Me.notesBarFormatRemoveSelection.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarFormatRemoveSelection.Id = 280
        Me.notesBarFormatRemoveSelection.Name = "notesBarFormatRemoveSelection"
        Me.notesBarFormatRemoveSelection.ShortcutKeyDisplayString = "Ctrl+Space"
        '
        'notesBarFormatRemove
        '
        Me.notesBarFormatRemove.Caption = "Remove Formatting"
        Me.notesBarFormatRemove.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarFormatRemove.Id = 281
        Me.notesBarFormatRemove.Name = "notesBarFormatRemove"
        '
        'notesBarClear
        '
        Me.notesBarClear.Caption = "Clear"
        Me.notesBarClear.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarClear.Glyph = My.Resources.Resources.Eraser_Pink_16_n_p
        Me.notesBarClear.Id = 282
        Me.notesBarClear.Name = "notesBarClear"
        '
        'notesBarUndo
        '
        Me.notesBarUndo.Caption = "Undo"
        Me.notesBarUndo.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarUndo.Glyph = My.Resources.Resources.Undo_16
        Me.notesBarUndo.Id = 249
        Me.notesBarUndo.Name = "notesBarUndo"
        '
        'notesBarRedo
        '
        Me.notesBarRedo.Caption = "Redo"
        Me.notesBarRedo.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarRedo.Glyph = My.Resources.Resources.Redo_16
        Me.notesBarRedo.Id = 250
        Me.notesBarRedo.Name = "notesBarRedo"
        '
        'notesBarSpellCheckerMenu
        '
        Me.notesBarSpellCheckerMenu.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.notesBarSpellCheckerMenu.Caption = "Spelling and Language"
        Me.notesBarSpellCheckerMenu.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarSpellCheckerMenu.DropDownControl = Me.uiSpellcheckerMenu
        Me.notesBarSpellCheckerMenu.Glyph = My.Resources.Resources.SpellChecker_16
        Me.notesBarSpellCheckerMenu.Id = 25
        Me.notesBarSpellCheckerMenu.Name = "notesBarSpellCheckerMenu"
        '
        'uiSpellcheckerMenu
        '
        Me.uiSpellcheckerMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarSpellCheck), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarAutoSpellCheck, True), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarLanguageMenu, True)})
        Me.uiSpellcheckerMenu.Manager = Me.uiBarManager
        Me.uiSpellcheckerMenu.MenuAppearance.AppearanceMenu.Disabled.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiSpellcheckerMenu.MenuAppearance.AppearanceMenu.Hovered.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiSpellcheckerMenu.MenuAppearance.AppearanceMenu.Normal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiSpellcheckerMenu.MenuAppearance.AppearanceMenu.Pressed.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiSpellcheckerMenu.Name = "uiSpellcheckerMenu"
        '
        'notesBarSpellCheck
        '
        Me.notesBarSpellCheck.Caption = "Set Proofing Language..."
        Me.notesBarSpellCheck.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarSpellCheck.Glyph = My.Resources.Resources.SpellChecker_16
        Me.notesBarSpellCheck.Id = 283
        Me.notesBarSpellCheck.Name = "notesBarSpellCheck"
        '
        'notesBarAutoSpellCheck
        '
        Me.notesBarAutoSpellCheck.Caption = "Auto Spell Check"
        Me.notesBarAutoSpellCheck.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarAutoSpellCheck.Id = 284
        Me.notesBarAutoSpellCheck.Name = "notesBarAutoSpellCheck"
        '
        'notesBarLanguageMenu
        '
        Me.notesBarLanguageMenu.Caption = "Language"
        Me.notesBarLanguageMenu.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarLanguageMenu.Id = 285
        Me.notesBarLanguageMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarLanguageDownload), New DevExpress.XtraBars.LinkPersistInfo(Me.notesBarLanguageEnglish, True)})
        Me.notesBarLanguageMenu.Name = "notesBarLanguageMenu"
        '
        'notesBarLanguageDownload
        '
        Me.notesBarLanguageDownload.Caption = "Download More Languages..."
        Me.notesBarLanguageDownload.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarLanguageDownload.Glyph = My.Resources.Resources.WWW_16
        Me.notesBarLanguageDownload.Id = 286
        Me.notesBarLanguageDownload.Name = "notesBarLanguageDownload"
        Me.notesBarLanguageDownload.Tag = ""
        '
        'notesBarLanguageEnglish
        '
        Me.notesBarLanguageEnglish.Caption = "English (International)"
        Me.notesBarLanguageEnglish.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarLanguageEnglish.Id = 287
        Me.notesBarLanguageEnglish.Name = "notesBarLanguageEnglish"
        Me.notesBarLanguageEnglish.Tag = "1033"
        '
        'notesBarFind
        '
        Me.notesBarFind.Caption = "Search Inside..."
        Me.notesBarFind.CategoryGuid = New System.Guid("a5b3368c-aaaa-41b7-ba5f-4c86bf977de6")
        Me.notesBarFind.Glyph = My.Resources.Resources.Search_16_n_p
        Me.notesBarFind.Id = 252
        Me.notesBarFind.Name = "notesBarFind"
        '
        'uiBarDockNote
        '
        Me.uiBarDockNote.AutoSize = True
        Me.uiBarDockNote.CausesValidation = False
        Me.uiBarDockNote.Dock = System.Windows.Forms.DockStyle.Top
        Me.uiBarDockNote.Location = New System.Drawing.Point(5, 5)
        Me.uiBarDockNote.Margin = New System.Windows.Forms.Padding(0)
        Me.uiBarDockNote.Name = "uiBarDockNote"
        Me.uiBarDockNote.Size = New System.Drawing.Size(564, 31)
        Me.uiBarDockNote.Text = "Control bar dock"
        '
        'uiBarAttachments
        '
        Me.uiBarAttachments.BarName = "Attachments"
        Me.uiBarAttachments.DockCol = 0
        Me.uiBarAttachments.DockRow = 0
        Me.uiBarAttachments.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.uiBarAttachments.FloatLocation = New System.Drawing.Point(1343, 516)
        Me.uiBarAttachments.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.attachBarMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.attachBarLaunch, True), New DevExpress.XtraBars.LinkPersistInfo(Me.attachBarDelete), New DevExpress.XtraBars.LinkPersistInfo(Me.attachBarViewMode, True)})
        Me.uiBarAttachments.OptionsBar.AllowQuickCustomization = False
        Me.uiBarAttachments.OptionsBar.DrawDragBorder = False
        Me.uiBarAttachments.OptionsBar.UseWholeRow = True
        Me.uiBarAttachments.StandaloneBarDockControl = Me.uiBarDockAttachments
        Me.uiBarAttachments.Text = "Attachments"
        '
        'attachBarMenu
        '
        Me.attachBarMenu.Caption = "Add"
        Me.attachBarMenu.CategoryGuid = New System.Guid("a5b3368c-bbbb-41b7-ba5f-4c86bf977de6")
        Me.attachBarMenu.Glyph = My.Resources.Resources.AddAttachment_32
        Me.attachBarMenu.Hint = "Add attachments"
        Me.attachBarMenu.Id = 216
        Me.attachBarMenu.LargeGlyph = My.Resources.Resources.AddAttachment_32
        Me.attachBarMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.attachBarAddShortcut), New DevExpress.XtraBars.LinkPersistInfo(Me.attachBarAddFile), New DevExpress.XtraBars.LinkPersistInfo(Me.attachBarAddFolder, True), New DevExpress.XtraBars.LinkPersistInfo(Me.attachBarAddEmail, True), New DevExpress.XtraBars.LinkPersistInfo(Me.attachBarAddWebsite), New DevExpress.XtraBars.LinkPersistInfo(Me.attachBarPaste, True)})
        Me.attachBarMenu.Name = "attachBarMenu"
        Me.attachBarMenu.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'attachBarAddShortcut
        '
        Me.attachBarAddShortcut.Caption = "Add link..."
        Me.attachBarAddShortcut.CategoryGuid = New System.Guid("a5b3368c-bbbb-41b7-ba5f-4c86bf977de6")
        Me.attachBarAddShortcut.Glyph = My.Resources.Resources.Add_Document_2_16_Shortcut
        Me.attachBarAddShortcut.Id = 222
        Me.attachBarAddShortcut.Name = "attachBarAddShortcut"
        '
        'attachBarAddFile
        '
        Me.attachBarAddFile.Caption = "Add file..."
        Me.attachBarAddFile.CategoryGuid = New System.Guid("a5b3368c-bbbb-41b7-ba5f-4c86bf977de6")
        Me.attachBarAddFile.Glyph = My.Resources.Resources.AddDocument2_16
        Me.attachBarAddFile.Id = 223
        Me.attachBarAddFile.Name = "attachBarAddFile"
        '
        'attachBarAddFolder
        '
        Me.attachBarAddFolder.Caption = "Add folder..."
        Me.attachBarAddFolder.CategoryGuid = New System.Guid("a5b3368c-bbbb-41b7-ba5f-4c86bf977de6")
        Me.attachBarAddFolder.Glyph = My.Resources.Resources.Add_Folder_Green_16
        Me.attachBarAddFolder.Id = 224
        Me.attachBarAddFolder.Name = "attachBarAddFolder"
        '
        'attachBarAddEmail
        '
        Me.attachBarAddEmail.Caption = "Add e-mail..."
        Me.attachBarAddEmail.CategoryGuid = New System.Guid("a5b3368c-bbbb-41b7-ba5f-4c86bf977de6")
        Me.attachBarAddEmail.Glyph = My.Resources.Resources.AddEmail_16
        Me.attachBarAddEmail.Id = 225
        Me.attachBarAddEmail.Name = "attachBarAddEmail"
        '
        'attachBarAddWebsite
        '
        Me.attachBarAddWebsite.Caption = "Add URL..."
        Me.attachBarAddWebsite.CategoryGuid = New System.Guid("a5b3368c-bbbb-41b7-ba5f-4c86bf977de6")
        Me.attachBarAddWebsite.Glyph = My.Resources.Resources.Add_WWW_16
        Me.attachBarAddWebsite.Id = 226
        Me.attachBarAddWebsite.Name = "attachBarAddWebsite"
        '
        'attachBarPaste
        '
        Me.attachBarPaste.Caption = "Paste"
        Me.attachBarPaste.CategoryGuid = New System.Guid("a5b3368c-bbbb-41b7-ba5f-4c86bf977de6")
        Me.attachBarPaste.Glyph = My.Resources.Resources.Paste_16
        Me.attachBarPaste.Id = 227
        Me.attachBarPaste.Name = "attachBarPaste"
        Me.attachBarPaste.ShortcutKeyDisplayString = "Ctrl+V"
        '
        'attachBarLaunch
        '
        Me.attachBarLaunch.Caption = "Launch"
        Me.attachBarLaunch.CaptionAlignment = DevExpress.XtraBars.BarItemCaptionAlignment.Bottom
        Me.attachBarLaunch.CategoryGuid = New System.Guid("a5b3368c-bbbb-41b7-ba5f-4c86bf977de6")
        Me.attachBarLaunch.Enabled = False
        Me.attachBarLaunch.Glyph = My.Resources.Resources.OpenFileOrFolder_16
        Me.attachBarLaunch.Hint = "Open attachment"
        Me.attachBarLaunch.Id = 217
        Me.attachBarLaunch.LargeGlyph = My.Resources.Resources.OpenFileOrFolder_32
        Me.attachBarLaunch.Name = "attachBarLaunch"
        '
        'attachBarDelete
        '
        Me.attachBarDelete.Caption = "Remove"
        Me.attachBarDelete.CaptionAlignment = DevExpress.XtraBars.BarItemCaptionAlignment.Bottom
        Me.attachBarDelete.CategoryGuid = New System.Guid("a5b3368c-bbbb-41b7-ba5f-4c86bf977de6")
        Me.attachBarDelete.Enabled = False
        Me.attachBarDelete.Glyph = My.Resources.Resources.DeleteAttachment_16
        Me.attachBarDelete.Hint = "Remove attachment"
        Me.attachBarDelete.Id = 218
        Me.attachBarDelete.LargeGlyph = My.Resources.Resources.DeleteAttachment_32
        Me.attachBarDelete.Name = "attachBarDelete"
        '
        'attachBarViewMode
        '
        Me.attachBarViewMode.Caption = "View mode"
        Me.attachBarViewMode.CategoryGuid = New System.Guid("a5b3368c-bbbb-41b7-ba5f-4c86bf977de6")
        Me.attachBarViewMode.Glyph = My.Resources.Resources.ViewIcons_32
        Me.attachBarViewMode.Hint = "Configure the preferred layout of attachments"
        Me.attachBarViewMode.Id = 228
        Me.attachBarViewMode.LargeGlyph = My.Resources.Resources.ViewIcons_32
        Me.attachBarViewMode.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.attachBarViewIcons), New DevExpress.XtraBars.LinkPersistInfo(Me.attachBarViewDetails)})
        Me.attachBarViewMode.Name = "attachBarViewMode"
        Me.attachBarViewMode.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'attachBarViewIcons
        '
        Me.attachBarViewIcons.Caption = "Icons"
        Me.attachBarViewIcons.CategoryGuid = New System.Guid("a5b3368c-bbbb-41b7-ba5f-4c86bf977de6")
        Me.attachBarViewIcons.Glyph = My.Resources.Resources.ViewIcons_16
        Me.attachBarViewIcons.Id = 220
        Me.attachBarViewIcons.Name = "attachBarViewIcons"
        '
        'attachBarViewDetails
        '
        Me.attachBarViewDetails.Caption = "Details"
        Me.attachBarViewDetails.CategoryGuid = New System.Guid("a5b3368c-bbbb-41b7-ba5f-4c86bf977de6")
        Me.attachBarViewDetails.Glyph = My.Resources.Resources.ViewDetails_16
        Me.attachBarViewDetails.Id = 221
        Me.attachBarViewDetails.Name = "attachBarViewDetails"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(598, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 605)
        Me.barDockControlBottom.Size = New System.Drawing.Size(598, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 605)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(598, 0)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 605)
        '
        'uiColumnsMenuMore
        '
        Me.uiColumnsMenuMore.Caption = "More..."
        Me.uiColumnsMenuMore.CategoryGuid = New System.Guid("a5b3368c-4abd-41b7-ba5f-4c86bf977de6")
        Me.uiColumnsMenuMore.Glyph = My.Resources.Resources.Documents_16
        Me.uiColumnsMenuMore.Id = 17
        Me.uiColumnsMenuMore.Name = "uiColumnsMenuMore"
        '
        'uiColumnsMenuOptions
        '
        Me.uiColumnsMenuOptions.Caption = "Options"
        Me.uiColumnsMenuOptions.CategoryGuid = New System.Guid("a5b3368c-4abd-41b7-ba5f-4c86bf977de6")
        Me.uiColumnsMenuOptions.Glyph = My.Resources.Resources.Wrench_16
        Me.uiColumnsMenuOptions.Id = 18
        Me.uiColumnsMenuOptions.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiActionBasicColumns), New DevExpress.XtraBars.LinkPersistInfo(Me.uiActionAllColumns), New DevExpress.XtraBars.LinkPersistInfo(Me.uiActionAutoColumns, True)})
        Me.uiColumnsMenuOptions.Name = "uiColumnsMenuOptions"
        '
        'uiActionBasicColumns
        '
        Me.uiActionBasicColumns.Caption = "Display Basic Fields"
        Me.uiActionBasicColumns.CategoryGuid = New System.Guid("a5b3368c-4abd-41b7-ba5f-4c86bf977de6")
        Me.uiActionBasicColumns.Glyph = My.Resources.Resources.Basic_Fields_Layout_16
        Me.uiActionBasicColumns.Id = 19
        Me.uiActionBasicColumns.Name = "uiActionBasicColumns"
        '
        'uiActionAllColumns
        '
        Me.uiActionAllColumns.Caption = "Display All Fields"
        Me.uiActionAllColumns.CategoryGuid = New System.Guid("a5b3368c-4abd-41b7-ba5f-4c86bf977de6")
        Me.uiActionAllColumns.Glyph = My.Resources.Resources.All_Fields_Layout_16
        Me.uiActionAllColumns.Id = 20
        Me.uiActionAllColumns.Name = "uiActionAllColumns"
        '
        'uiActionAutoColumns
        '
        Me.uiActionAutoColumns.Caption = "Display All Fields As Used"
        Me.uiActionAutoColumns.CategoryGuid = New System.Guid("a5b3368c-4abd-41b7-ba5f-4c86bf977de6")
        Me.uiActionAutoColumns.Id = 21
        Me.uiActionAutoColumns.Name = "uiActionAutoColumns"
        '
        'uiTimePresetsMenuAt
        '
        Me.uiTimePresetsMenuAt.Caption = "Quick Filters"
        Me.uiTimePresetsMenuAt.Id = 22
        Me.uiTimePresetsMenuAt.Name = "uiTimePresetsMenuAt"
        '
        'uiHighlightMenu
        '
        Me.uiHighlightMenu.Manager = Me.uiBarManager
        Me.uiHighlightMenu.MenuAppearance.AppearanceMenu.Disabled.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiHighlightMenu.MenuAppearance.AppearanceMenu.Hovered.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiHighlightMenu.MenuAppearance.AppearanceMenu.Normal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiHighlightMenu.MenuAppearance.AppearanceMenu.Pressed.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiHighlightMenu.Name = "uiHighlightMenu"
        '
        'uiBarAndDockingController
        '
        Me.uiBarAndDockingController.PropertiesBar.AllowLinkLighting = False
        Me.uiBarAndDockingController.PropertiesBar.DefaultGlyphSize = New System.Drawing.Size(16, 16)
        Me.uiBarAndDockingController.PropertiesBar.DefaultLargeGlyphSize = New System.Drawing.Size(32, 32)
        Me.uiBarAndDockingController.PropertiesBar.ScaleIcons = False
        '
        'uiLayout
        '
        Me.uiLayout.AutoSize = True
        Me.uiLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayout.BackColor = System.Drawing.Color.Transparent
        Me.uiLayout.ColumnCount = 2
        Me.uiLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.uiLayout.Controls.Add(Me.uiTabs, 0, 1)
        Me.uiLayout.Controls.Add(Me.uiFormHeader, 0, 0)
        Me.uiLayout.Controls.Add(Me.uiLayoutActions, 1, 2)
        Me.uiLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiLayout.Location = New System.Drawing.Point(0, 0)
        Me.uiLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayout.Name = "uiLayout"
        Me.uiLayout.RowCount = 3
        Me.uiLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.uiLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.uiLayout.Size = New System.Drawing.Size(598, 605)
        Me.uiLayout.TabIndex = 49
        '
        'uiTabs
        '
        Me.uiLayout.SetColumnSpan(Me.uiTabs, 2)
        Me.uiTabs.Controls.Add(Me.uiTabTask)
        Me.uiTabs.Controls.Add(Me.uiTabReminder)
        Me.uiTabs.Controls.Add(Me.uiTabNotes)
        Me.uiTabs.Controls.Add(Me.uiTabAttachments)
        Me.uiTabs.Controls.Add(Me.uiTabRecurrence)
        Me.uiTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiTabs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiTabs.Location = New System.Drawing.Point(8, 77)
        Me.uiTabs.Margin = New System.Windows.Forms.Padding(8, 8, 8, 0)
        Me.uiTabs.Name = "uiTabs"
        Me.uiTabs.SelectedIndex = 0
        Me.uiTabs.Size = New System.Drawing.Size(582, 492)
        Me.uiTabs.TabIndex = 0
        '
        'uiTabTask
        '
        Me.uiTabTask.Controls.Add(Me.uiTaskEditor)
        Me.uiTabTask.Cursor = System.Windows.Forms.Cursors.Default
        Me.uiTabTask.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiTabTask.Location = New System.Drawing.Point(4, 27)
        Me.uiTabTask.Name = "uiTabTask"
        Me.uiTabTask.Padding = New System.Windows.Forms.Padding(0, 0, 0, 8)
        Me.uiTabTask.Size = New System.Drawing.Size(574, 461)
        Me.uiTabTask.TabIndex = 2
        Me.uiTabTask.Tag = "DEFAULT"
        Me.uiTabTask.Text = "Task"
        Me.uiTabTask.ToolTipText = "Configure the main task details."
        Me.uiTabTask.UseVisualStyleBackColor = True
        '
        'uiTaskEditor
        '
        Me.uiTaskEditor.AutoSize = True
        Me.uiTaskEditor.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiTaskEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiTaskEditor.Location = New System.Drawing.Point(0, 0)
        Me.uiTaskEditor.Margin = New System.Windows.Forms.Padding(0)
        Me.uiTaskEditor.Name = "uiTaskEditor"
        Me.uiTaskEditor.Size = New System.Drawing.Size(574, 453)
        Me.uiTaskEditor.TabIndex = 47
        Me.uiTaskEditor.ToolTipProvider = Me.uiToolTip
        '
        'uiToolTip
        '
        Me.uiToolTip.AutoPopDelay = 30000
        Me.uiToolTip.InitialDelay = 600
        Me.uiToolTip.IsBalloon = True
        Me.uiToolTip.ReshowDelay = 100
        '
        'uiActionContact
        '
        Me.uiActionContact.BackColor = System.Drawing.SystemColors.Control
        Me.uiActionContact.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionContact.Image = My.Resources.Resources.Mail_16
        Me.uiActionContact.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uiActionContact.Location = New System.Drawing.Point(313, 100)
        Me.uiActionContact.Name = "uiInputContactSupport"
        Me.uiActionContact.Padding = New System.Windows.Forms.Padding(1, 0, 9, 0)
        Me.uiActionContact.Size = New System.Drawing.Size(121, 35)
        Me.uiActionContact.TabIndex = 2
        Me.uiActionContact.Text = "Contact Us"
        Me.uiActionContact.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiToolTip.SetToolTip(Me.uiActionContact, "Do you need help? Do you have any suggestions or want to report a bug or make a r" &
        "equest?")
        Me.uiActionContact.UseVisualStyleBackColor = True
        '
        'uiActionPurchase
        '
        Me.uiActionPurchase.BackColor = System.Drawing.SystemColors.Control
        Me.uiActionPurchase.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionPurchase.ForeColor = System.Drawing.Color.Black
        Me.uiActionPurchase.Image = My.Resources.Resources.Credit_Cards_16_n_p
        Me.uiActionPurchase.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uiActionPurchase.Location = New System.Drawing.Point(186, 100)
        Me.uiActionPurchase.Name = "uiInputPurchase"
        Me.uiActionPurchase.Padding = New System.Windows.Forms.Padding(1, 0, 20, 0)
        Me.uiActionPurchase.Size = New System.Drawing.Size(121, 35)
        Me.uiActionPurchase.TabIndex = 1
        Me.uiActionPurchase.Text = "Purchase"
        Me.uiActionPurchase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiToolTip.SetToolTip(Me.uiActionPurchase, "Buy and immediately receive your license key.")
        Me.uiActionPurchase.UseVisualStyleBackColor = True
        '
        'uiActionDownload
        '
        Me.uiActionDownload.BackColor = System.Drawing.SystemColors.Control
        Me.uiActionDownload.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionDownload.Image = My.Resources.Resources.Green_Arrow_Down_16_n_p
        Me.uiActionDownload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uiActionDownload.Location = New System.Drawing.Point(3, 100)
        Me.uiActionDownload.Name = "uiActionDownload"
        Me.uiActionDownload.Padding = New System.Windows.Forms.Padding(1, 0, 6, 0)
        Me.uiActionDownload.Size = New System.Drawing.Size(177, 35)
        Me.uiActionDownload.TabIndex = 0
        Me.uiActionDownload.Text = "Download"
        Me.uiActionDownload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiToolTip.SetToolTip(Me.uiActionDownload, "Download a free copy of Task List Guru 32x64")
        Me.uiActionDownload.UseVisualStyleBackColor = True
        '
        'uiActionOkAndAnother
        '
        Me.uiActionOkAndAnother.AutoSize = True
        Me.uiActionOkAndAnother.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiActionOkAndAnother.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.uiActionOkAndAnother.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionOkAndAnother.Location = New System.Drawing.Point(95, 8)
        Me.uiActionOkAndAnother.Margin = New System.Windows.Forms.Padding(0, 8, 8, 0)
        Me.uiActionOkAndAnother.MinimumSize = New System.Drawing.Size(87, 27)
        Me.uiActionOkAndAnother.Name = "uiActionOkAndAnother"
        Me.uiActionOkAndAnother.Size = New System.Drawing.Size(120, 28)
        Me.uiActionOkAndAnother.TabIndex = 46
        Me.uiActionOkAndAnother.Text = "OK + New Task"
        Me.uiToolTip.SetToolTip(Me.uiActionOkAndAnother, "Save all changes and create another task.")
        Me.uiActionOkAndAnother.UseVisualStyleBackColor = True
        '
        'uiTabReminder
        '
        Me.uiTabReminder.Controls.Add(uiTableReminders)
        Me.uiTabReminder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTabReminder.Location = New System.Drawing.Point(4, 27)
        Me.uiTabReminder.Name = "uiTabReminder"
        Me.uiTabReminder.Padding = New System.Windows.Forms.Padding(3)
        Me.uiTabReminder.Size = New System.Drawing.Size(574, 461)
        Me.uiTabReminder.TabIndex = 3
        Me.uiTabReminder.Tag = "NO-AUTOSIZE"
        Me.uiTabReminder.Text = "Reminder"
        Me.uiTabReminder.UseVisualStyleBackColor = True
        '
        'uiTabNotes
        '
        Me.uiTabNotes.Controls.Add(Me.uiInputNote)
        Me.uiTabNotes.Controls.Add(Me.uiBarDockNote)
        Me.uiTabNotes.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTabNotes.Location = New System.Drawing.Point(4, 27)
        Me.uiTabNotes.Name = "uiTabNotes"
        Me.uiTabNotes.Padding = New System.Windows.Forms.Padding(5)
        Me.uiTabNotes.Size = New System.Drawing.Size(574, 461)
        Me.uiTabNotes.TabIndex = 4
        Me.uiTabNotes.Tag = "NO-AUTOSIZE"
        Me.uiTabNotes.Text = "Notes"
        Me.uiTabNotes.UseVisualStyleBackColor = True
        '
        'uiTabAttachments
        '
        Me.uiTabAttachments.Controls.Add(uiTableAttachments)
        Me.uiTabAttachments.Controls.Add(Me.uiPanelAttachmentsPromo)
        Me.uiTabAttachments.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiTabAttachments.Location = New System.Drawing.Point(4, 27)
        Me.uiTabAttachments.Name = "uiTabAttachments"
        Me.uiTabAttachments.Padding = New System.Windows.Forms.Padding(5)
        Me.uiTabAttachments.Size = New System.Drawing.Size(574, 461)
        Me.uiTabAttachments.TabIndex = 5
        Me.uiTabAttachments.Tag = "NO-AUTOSIZE"
        Me.uiTabAttachments.Text = "Attachments"
        Me.uiTabAttachments.UseVisualStyleBackColor = True
        '
        'uiPanelAttachmentsPromo
        '
        Me.uiPanelAttachmentsPromo.Controls.Add(Me.uiActionContact)
        Me.uiPanelAttachmentsPromo.Controls.Add(Me.uiActionPurchase)
        Me.uiPanelAttachmentsPromo.Controls.Add(Me.uiActionDownload)
        Me.uiPanelAttachmentsPromo.Controls.Add(Me.uiLabelAttachmentsPromo)
        Me.uiPanelAttachmentsPromo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiPanelAttachmentsPromo.Location = New System.Drawing.Point(5, 5)
        Me.uiPanelAttachmentsPromo.Name = "uiPanelAttachmentsPromo"
        Me.uiPanelAttachmentsPromo.Padding = New System.Windows.Forms.Padding(10)
        Me.uiPanelAttachmentsPromo.Size = New System.Drawing.Size(564, 451)
        Me.uiPanelAttachmentsPromo.TabIndex = 2
        Me.uiPanelAttachmentsPromo.Visible = False
        '
        'uiLabelAttachmentsPromo
        '
        Me.uiLabelAttachmentsPromo.BackColor = System.Drawing.SystemColors.Info
        Me.uiLabelAttachmentsPromo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelAttachmentsPromo.ForeColor = System.Drawing.SystemColors.InfoText
        Me.uiLabelAttachmentsPromo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uiLabelAttachmentsPromo.Location = New System.Drawing.Point(5, 5)
        Me.uiLabelAttachmentsPromo.Name = "uiLabelAttachmentsPromo"
        Me.uiLabelAttachmentsPromo.Size = New System.Drawing.Size(452, 86)
        Me.uiLabelAttachmentsPromo.TabIndex = 0
        Me.uiLabelAttachmentsPromo.Text = "Please buy Task List Guru 32x64 now in order to be able to attach audio notes to" &
        " your tasks."
        '
        'uiTabRecurrence
        '
        Me.uiTabRecurrence.Controls.Add(Me.uiRecurrenceEditor)
        Me.uiTabRecurrence.Location = New System.Drawing.Point(4, 27)
        Me.uiTabRecurrence.Name = "uiTabRecurrence"
        Me.uiTabRecurrence.Size = New System.Drawing.Size(574, 461)
        Me.uiTabRecurrence.TabIndex = 6
        Me.uiTabRecurrence.Text = "Recurrence"
        Me.uiTabRecurrence.UseVisualStyleBackColor = True
        '
        'uiRecurrenceEditor
        '
        Me.uiRecurrenceEditor.AutoSize = True
        Me.uiRecurrenceEditor.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiRecurrenceEditor.DayOrder = 1
        Me.uiRecurrenceEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiRecurrenceEditor.Location = New System.Drawing.Point(0, 0)
        Me.uiRecurrenceEditor.Margin = New System.Windows.Forms.Padding(0)
        Me.uiRecurrenceEditor.Name = "uiRecurrenceEditor"
        Me.uiRecurrenceEditor.Padding = New System.Windows.Forms.Padding(10)
        Me.uiRecurrenceEditor.Pattern = Tellenia.Stdlw.Recurrences.RecurrenceFrequency.Daily
        Me.uiRecurrenceEditor.Size = New System.Drawing.Size(574, 461)
        Me.uiRecurrenceEditor.TabIndex = 0
        Me.uiRecurrenceEditor.ToolTipProvider = Me.uiToolTip
        '
        'uiFormHeader
        '
        Me.uiFormHeader.AutoSize = True
        Me.uiFormHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiFormHeader.BackColor = System.Drawing.Color.White
        Me.uiLayout.SetColumnSpan(Me.uiFormHeader, 2)
        Me.uiFormHeader.Description = "Edit your new task using the options below."
        Me.uiFormHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiFormHeader.Image = My.Resources.Resources.AddDocument3_48
        Me.uiFormHeader.LinkImage = Nothing
        Me.uiFormHeader.LinkText = "Learn more..."
        Me.uiFormHeader.LinkVisible = False
        Me.uiFormHeader.Location = New System.Drawing.Point(0, 0)
        Me.uiFormHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.uiFormHeader.Name = "uiFormHeader"
        Me.uiFormHeader.ShowHelp = False
        Me.uiFormHeader.Size = New System.Drawing.Size(598, 69)
        Me.uiFormHeader.TabIndex = 48
        Me.uiFormHeader.TabStop = False
        Me.uiFormHeader.Title = "Task Details"
        Me.uiFormHeader.TitleFont = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        '
        'uiLayoutActions
        '
        Me.uiLayoutActions.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.uiLayoutActions.AutoSize = True
        Me.uiLayoutActions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayoutActions.Controls.Add(Me.uiActionOk)
        Me.uiLayoutActions.Controls.Add(Me.uiActionOkAndAnother)
        Me.uiLayoutActions.Controls.Add(Me.uiActionCancel)
        Me.uiLayoutActions.Location = New System.Drawing.Point(280, 569)
        Me.uiLayoutActions.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayoutActions.Name = "uiLayoutActions"
        Me.uiLayoutActions.Size = New System.Drawing.Size(318, 36)
        Me.uiLayoutActions.TabIndex = 49
        Me.uiLayoutActions.WrapContents = False
        '
        'uiActionOk
        '
        Me.uiActionOk.AutoSize = True
        Me.uiActionOk.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiActionOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.uiActionOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionOk.Location = New System.Drawing.Point(0, 8)
        Me.uiActionOk.Margin = New System.Windows.Forms.Padding(0, 8, 8, 0)
        Me.uiActionOk.MinimumSize = New System.Drawing.Size(87, 27)
        Me.uiActionOk.Name = "uiActionOk"
        Me.uiActionOk.Size = New System.Drawing.Size(87, 28)
        Me.uiActionOk.TabIndex = 45
        Me.uiActionOk.Text = "OK"
        Me.uiActionOk.UseVisualStyleBackColor = True
        '
        'uiActionCancel
        '
        Me.uiActionCancel.AutoSize = True
        Me.uiActionCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiActionCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiActionCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiActionCancel.Location = New System.Drawing.Point(223, 8)
        Me.uiActionCancel.Margin = New System.Windows.Forms.Padding(0, 8, 8, 0)
        Me.uiActionCancel.MinimumSize = New System.Drawing.Size(87, 27)
        Me.uiActionCancel.Name = "uiActionCancel"
        Me.uiActionCancel.Size = New System.Drawing.Size(87, 28)
        Me.uiActionCancel.TabIndex = 47
        Me.uiActionCancel.Text = "Cancel"
        Me.uiActionCancel.UseVisualStyleBackColor = True
        '
        'uiTimerRefreshLabels
        '
        Me.uiTimerRefreshLabels.Enabled = True
        Me.uiTimerRefreshLabels.Interval = 5000
        '
        'uiPercentPresetsMenu
        '
        Me.uiPercentPresetsMenu.Manager = Me.uiBarManager
        Me.uiPercentPresetsMenu.MenuAppearance.AppearanceMenu.Disabled.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiPercentPresetsMenu.MenuAppearance.AppearanceMenu.Disabled.Options.UseFont = True
        Me.uiPercentPresetsMenu.MenuAppearance.AppearanceMenu.Hovered.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiPercentPresetsMenu.MenuAppearance.AppearanceMenu.Hovered.Options.UseFont = True
        Me.uiPercentPresetsMenu.MenuAppearance.AppearanceMenu.Normal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiPercentPresetsMenu.MenuAppearance.AppearanceMenu.Normal.Options.UseFont = True
        Me.uiPercentPresetsMenu.MenuAppearance.AppearanceMenu.Pressed.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiPercentPresetsMenu.MenuAppearance.AppearanceMenu.Pressed.Options.UseFont = True
        Me.uiPercentPresetsMenu.Name = "uiPercentPresetsMenu"
        '
        'uiColumnsMenu
        '
        Me.uiColumnsMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiColumnsMenuMore), New DevExpress.XtraBars.LinkPersistInfo(Me.uiColumnsMenuOptions, True)})
        Me.uiColumnsMenu.Manager = Me.uiBarManager
        Me.uiColumnsMenu.MenuAppearance.AppearanceMenu.Disabled.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiColumnsMenu.MenuAppearance.AppearanceMenu.Disabled.Options.UseFont = True
        Me.uiColumnsMenu.MenuAppearance.AppearanceMenu.Hovered.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiColumnsMenu.MenuAppearance.AppearanceMenu.Hovered.Options.UseFont = True
        Me.uiColumnsMenu.MenuAppearance.AppearanceMenu.Normal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiColumnsMenu.MenuAppearance.AppearanceMenu.Normal.Options.UseFont = True
        Me.uiColumnsMenu.MenuAppearance.AppearanceMenu.Pressed.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiColumnsMenu.MenuAppearance.AppearanceMenu.Pressed.Options.UseFont = True
        Me.uiColumnsMenu.Name = "uiColumnsMenu"
        '
        'uiPastDatesPresetsMenu
        '
        Me.uiPastDatesPresetsMenu.Manager = Me.uiBarManager
        Me.uiPastDatesPresetsMenu.MenuAppearance.AppearanceMenu.Disabled.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiPastDatesPresetsMenu.MenuAppearance.AppearanceMenu.Hovered.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiPastDatesPresetsMenu.MenuAppearance.AppearanceMenu.Normal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiPastDatesPresetsMenu.MenuAppearance.AppearanceMenu.Pressed.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiPastDatesPresetsMenu.Name = "uiPastDatesPresetsMenu"
        '
        'uiFutureDatesPresetsMenu
        '
        Me.uiFutureDatesPresetsMenu.Manager = Me.uiBarManager
        Me.uiFutureDatesPresetsMenu.MenuAppearance.AppearanceMenu.Disabled.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiFutureDatesPresetsMenu.MenuAppearance.AppearanceMenu.Hovered.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiFutureDatesPresetsMenu.MenuAppearance.AppearanceMenu.Normal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiFutureDatesPresetsMenu.MenuAppearance.AppearanceMenu.Pressed.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiFutureDatesPresetsMenu.Name = "uiFutureDatesPresetsMenu"
        '
        'uiTimePresetsMenu
        '
        Me.uiTimePresetsMenu.Manager = Me.uiBarManager
        Me.uiTimePresetsMenu.MenuAppearance.AppearanceMenu.Disabled.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiTimePresetsMenu.MenuAppearance.AppearanceMenu.Hovered.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiTimePresetsMenu.MenuAppearance.AppearanceMenu.Normal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiTimePresetsMenu.MenuAppearance.AppearanceMenu.Pressed.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.uiTimePresetsMenu.Name = "uiTimePresetsMenu"
        '
        'uiRichEditBarController
        '
        Me.uiRichEditBarController.BarItems.Add(Me.notesBarInsertTable)
        Me.uiRichEditBarController.BarItems.Add(Me.notesBarForeColor)
        Me.uiRichEditBarController.BarItems.Add(Me.notesBarBackColor)
        Me.uiRichEditBarController.Control = Me.uiInputNote
        '
        'TaskEditorForm
        '
        Me.AcceptButton = Me.uiActionOk
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Appearance.Options.UseBackColor = True
        Me.Appearance.Options.UseForeColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiActionCancel
        Me.ClientSize = New System.Drawing.Size(598, 613)
        Me.Controls.Add(Me.uiLayout)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.LookAndFeel.UseWindowsXPTheme = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(550, 42)
        Me.Name = "uiTaskEditForm"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 0, 8)
        Me.ShowCorrectResizeCursor = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Task Details"
        uiTableAttachments.ResumeLayout(False)
        uiTableAttachments.PerformLayout()
        CType(Me.uiAttachments, System.ComponentModel.ISupportInitialize).EndInit()
        uiTableReminders.ResumeLayout(False)
        uiTableReminders.PerformLayout()
        Me.uiLayoutEmailReminders.ResumeLayout(False)
        Me.uiLayoutEmailReminders.PerformLayout()
        Me.uiLayoutReminderBeforeStart.ResumeLayout(False)
        Me.uiLayoutReminderBeforeStart.PerformLayout()
        CType(Me.uiInputBeforeStartReminderAdvance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiLayoutReminderOnStart.ResumeLayout(False)
        Me.uiLayoutReminderOnStart.PerformLayout()
        Me.uiLayoutReminderBeforeDue.ResumeLayout(False)
        Me.uiLayoutReminderBeforeDue.PerformLayout()
        CType(Me.uiInputBeforeDueReminderAdvance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiLayoutReminderOnDue.ResumeLayout(False)
        Me.uiLayoutReminderOnDue.PerformLayout()
        Me.uiLayoutReminderAt.ResumeLayout(False)
        Me.uiLayoutReminderAt.PerformLayout()
        CType(Me.uiBarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiInsertMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiSpellcheckerMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiHighlightMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiBarAndDockingController, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiLayout.ResumeLayout(False)
        Me.uiLayout.PerformLayout()
        Me.uiTabs.ResumeLayout(False)
        Me.uiTabTask.ResumeLayout(False)
        Me.uiTabTask.PerformLayout()
        Me.uiTabReminder.ResumeLayout(False)
        Me.uiTabReminder.PerformLayout()
        Me.uiTabNotes.ResumeLayout(False)
        Me.uiTabNotes.PerformLayout()
        Me.uiTabAttachments.ResumeLayout(False)
        Me.uiTabAttachments.PerformLayout()
        Me.uiPanelAttachmentsPromo.ResumeLayout(False)
        Me.uiTabRecurrence.ResumeLayout(False)
        Me.uiTabRecurrence.PerformLayout()
        Me.uiLayoutActions.ResumeLayout(False)
        Me.uiLayoutActions.PerformLayout()
        CType(Me.uiPercentPresetsMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiColumnsMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiPastDatesPresetsMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiFutureDatesPresetsMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiTimePresetsMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiRichEditBarController, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
