Partial Class TaskFilterForm
    Inherits DesignerFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnDueDatePresets = New System.Windows.Forms.Button()
        Me.btnStartDatePresets = New System.Windows.Forms.Button()
        Me.btnCompletionDatePresets = New System.Windows.Forms.Button()
        Me.btnSelectStatuses = New System.Windows.Forms.Button()
        Me.btnCreationDatePresets = New System.Windows.Forms.Button()
        Me.btnSelectTypes = New System.Windows.Forms.Button()
        Me.btnSelectContacts = New System.Windows.Forms.Button()
        Me.btnSelectContexts = New System.Windows.Forms.Button()
        Me.chkHideItemsFromLists = New System.Windows.Forms.CheckBox()
        Me.chkIncludeTasksWithExpiredDates = New System.Windows.Forms.CheckBox()
        Me.chkIncludeTasksWithUnspecifiedDates = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkNotBold = New System.Windows.Forms.CheckBox()
        Me.chkBold = New System.Windows.Forms.CheckBox()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.tabBasic = New System.Windows.Forms.TabPage()
        Me.PP_Done = New System.Windows.Forms.Panel()
        Me.chkDone = New System.Windows.Forms.CheckBox()
        Me.cmbDone = New DefaultValueComboBox()
        Me.PP_Priority = New System.Windows.Forms.Panel()
        Me.cmbPriorityComparison = New DefaultValueComboBox()
        Me.chkPriority = New System.Windows.Forms.CheckBox()
        Me.cmbPriority = New DefaultValueComboBox()
        Me.PP_DueDate = New System.Windows.Forms.Panel()
        Me.dtpDueDate = New System.Windows.Forms.DateTimePicker()
        Me.chkDueDate = New System.Windows.Forms.CheckBox()
        Me.cmbDueDateComparison = New DefaultValueComboBox()
        Me.PP_StartDate = New System.Windows.Forms.Panel()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.chkStartDate = New System.Windows.Forms.CheckBox()
        Me.cmbStartDateComparison = New DefaultValueComboBox()
        Me.PP_CompletionDate = New System.Windows.Forms.Panel()
        Me.dtpCompletionDate = New System.Windows.Forms.DateTimePicker()
        Me.chkCompletionDate = New System.Windows.Forms.CheckBox()
        Me.cmbCompletionDateComparison = New DefaultValueComboBox()
        Me.PP_Status = New System.Windows.Forms.Panel()
        Me.lblSelectedStatuses = New System.Windows.Forms.Label()
        Me.chkStatus = New System.Windows.Forms.CheckBox()
        Me.PP_Recurrence = New System.Windows.Forms.Panel()
        Me.chkRecurrence = New System.Windows.Forms.CheckBox()
        Me.cmbRecurrence = New DefaultValueComboBox()
        Me.PP_CreationDate = New System.Windows.Forms.Panel()
        Me.dtpCreationDate = New System.Windows.Forms.DateTimePicker()
        Me.chkCreationDate = New System.Windows.Forms.CheckBox()
        Me.cmbCreationDateComparison = New DefaultValueComboBox()
        Me.PP_PercentDone = New System.Windows.Forms.Panel()
        Me.lblPercent = New System.Windows.Forms.Label()
        Me.ncmbPercentDone = New System.Windows.Forms.NumericUpDown()
        Me.cmbPercentDoneComparison = New DefaultValueComboBox()
        Me.chkPercentDone = New System.Windows.Forms.CheckBox()
        Me.PP_Type = New System.Windows.Forms.Panel()
        Me.lblSelectedTypes = New System.Windows.Forms.Label()
        Me.chkType = New System.Windows.Forms.CheckBox()
        Me.PP_TimeLeft = New System.Windows.Forms.Panel()
        Me.tboxTimeLeft = New DurationTextBox(Me.components)
        Me.cmbTimeLeftComparison = New DefaultValueComboBox()
        Me.chkTimeLeft = New System.Windows.Forms.CheckBox()
        Me.PP_AssignedTo = New System.Windows.Forms.Panel()
        Me.lblSelectedContacts = New System.Windows.Forms.Label()
        Me.chkAssignedTo = New System.Windows.Forms.CheckBox()
        Me.PP_TimeSpent = New System.Windows.Forms.Panel()
        Me.tboxTimeSpent = New DurationTextBox(Me.components)
        Me.cmbTimeSpentComparison = New DefaultValueComboBox()
        Me.chkTimeSpent = New System.Windows.Forms.CheckBox()
        Me.PP_Context = New System.Windows.Forms.Panel()
        Me.lblSelectedContexts = New System.Windows.Forms.Label()
        Me.chkContext = New System.Windows.Forms.CheckBox()
        Me.PP_TimeEstimate = New System.Windows.Forms.Panel()
        Me.tboxTimeEstimate = New DurationTextBox(Me.components)
        Me.cmbTimeEstimateComparison = New DefaultValueComboBox()
        Me.chkTimeEstimate = New System.Windows.Forms.CheckBox()
        Me.tabAdvanced = New System.Windows.Forms.TabPage()
        Me.lblLine2 = New AddUserLabel()
        Me.lblViewModeInfo = New AddUserLabel()
        Me.cmbViewMode = New DefaultValueComboBox()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.txtName = New WatermarkTextBox()
        Me.lblLine = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.FormHeader = New FormHeaderControl()
        Me.myBarManager = New ToolbarManager(Me.components)
        Me.myBarAndDockingController = New BarDockingController(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.pastDatesPresetsMenu = New PastDatesMenu(Me.components)
        Me.futureDatesPresetsMenu = New FutureDatesMenu(Me.components)
        Me.TabControl.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.PP_Done.SuspendLayout()
        Me.PP_Priority.SuspendLayout()
        Me.PP_DueDate.SuspendLayout()
        Me.PP_StartDate.SuspendLayout()
        Me.PP_CompletionDate.SuspendLayout()
        Me.PP_Status.SuspendLayout()
        Me.PP_Recurrence.SuspendLayout()
        Me.PP_CreationDate.SuspendLayout()
        Me.PP_PercentDone.SuspendLayout()
        CType(Me.ncmbPercentDone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PP_Type.SuspendLayout()
        Me.PP_TimeLeft.SuspendLayout()
        Me.PP_AssignedTo.SuspendLayout()
        Me.PP_TimeSpent.SuspendLayout()
        Me.PP_Context.SuspendLayout()
        Me.PP_TimeEstimate.SuspendLayout()
        Me.tabAdvanced.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        CType(Me.myBarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.myBarAndDockingController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pastDatesPresetsMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.futureDatesPresetsMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTipMain
        '
        Me.ToolTipMain.AutoPopDelay = 30000
        Me.ToolTipMain.InitialDelay = 600
        Me.ToolTipMain.IsBalloon = True
        Me.ToolTipMain.ReshowDelay = 100
        '
        'btnDueDatePresets
        '
        Me.btnDueDatePresets.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnDueDatePresets.Image = My.Resources.Resources.Date_Preset_16
        Me.btnDueDatePresets.Location = New System.Drawing.Point(365, 2)
        Me.btnDueDatePresets.Name = "btnDueDatePresets"
        Me.btnDueDatePresets.Size = New System.Drawing.Size(28, 26)
        Me.btnDueDatePresets.TabIndex = 17
        Me.ToolTipMain.SetToolTip(Me.btnDueDatePresets, "Choose a preset")
        Me.btnDueDatePresets.UseVisualStyleBackColor = True
        Me.btnDueDatePresets.Visible = False
        '
        'btnStartDatePresets
        '
        Me.btnStartDatePresets.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnStartDatePresets.Image = My.Resources.Resources.Date_Preset_16
        Me.btnStartDatePresets.Location = New System.Drawing.Point(365, 2)
        Me.btnStartDatePresets.Name = "btnStartDatePresets"
        Me.btnStartDatePresets.Size = New System.Drawing.Size(28, 26)
        Me.btnStartDatePresets.TabIndex = 22
        Me.ToolTipMain.SetToolTip(Me.btnStartDatePresets, "Choose a preset")
        Me.btnStartDatePresets.UseVisualStyleBackColor = True
        Me.btnStartDatePresets.Visible = False
        '
        'btnCompletionDatePresets
        '
        Me.btnCompletionDatePresets.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnCompletionDatePresets.Image = My.Resources.Resources.Date_Preset_16
        Me.btnCompletionDatePresets.Location = New System.Drawing.Point(365, 2)
        Me.btnCompletionDatePresets.Name = "btnCompletionDatePresets"
        Me.btnCompletionDatePresets.Size = New System.Drawing.Size(28, 26)
        Me.btnCompletionDatePresets.TabIndex = 32
        Me.ToolTipMain.SetToolTip(Me.btnCompletionDatePresets, "Choose a preset")
        Me.btnCompletionDatePresets.UseVisualStyleBackColor = True
        Me.btnCompletionDatePresets.Visible = False
        '
        'btnSelectStatuses
        '
        Me.btnSelectStatuses.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSelectStatuses.Image = My.Resources.Resources.EditPlain_16
        Me.btnSelectStatuses.Location = New System.Drawing.Point(142, 2)
        Me.btnSelectStatuses.Name = "btnSelectStatuses"
        Me.btnSelectStatuses.Size = New System.Drawing.Size(28, 26)
        Me.btnSelectStatuses.TabIndex = 4
        Me.ToolTipMain.SetToolTip(Me.btnSelectStatuses, "Modify the selected statuses")
        Me.btnSelectStatuses.UseVisualStyleBackColor = True
        Me.btnSelectStatuses.Visible = False
        '
        'btnCreationDatePresets
        '
        Me.btnCreationDatePresets.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnCreationDatePresets.Image = My.Resources.Resources.Date_Preset_16
        Me.btnCreationDatePresets.Location = New System.Drawing.Point(365, 2)
        Me.btnCreationDatePresets.Name = "btnCreationDatePresets"
        Me.btnCreationDatePresets.Size = New System.Drawing.Size(28, 26)
        Me.btnCreationDatePresets.TabIndex = 27
        Me.ToolTipMain.SetToolTip(Me.btnCreationDatePresets, "Choose a preset")
        Me.btnCreationDatePresets.UseVisualStyleBackColor = True
        Me.btnCreationDatePresets.Visible = False
        '
        'btnSelectTypes
        '
        Me.btnSelectTypes.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSelectTypes.Image = My.Resources.Resources.EditPlain_16
        Me.btnSelectTypes.Location = New System.Drawing.Point(142, 2)
        Me.btnSelectTypes.Name = "btnSelectTypes"
        Me.btnSelectTypes.Size = New System.Drawing.Size(28, 26)
        Me.btnSelectTypes.TabIndex = 35
        Me.ToolTipMain.SetToolTip(Me.btnSelectTypes, "Modify the selected types")
        Me.btnSelectTypes.UseVisualStyleBackColor = True
        Me.btnSelectTypes.Visible = False
        '
        'btnSelectContacts
        '
        Me.btnSelectContacts.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSelectContacts.Image = My.Resources.Resources.EditPlain_16
        Me.btnSelectContacts.Location = New System.Drawing.Point(142, 2)
        Me.btnSelectContacts.Name = "btnSelectContacts"
        Me.btnSelectContacts.Size = New System.Drawing.Size(28, 26)
        Me.btnSelectContacts.TabIndex = 38
        Me.ToolTipMain.SetToolTip(Me.btnSelectContacts, "Modify the selected contacts")
        Me.btnSelectContacts.UseVisualStyleBackColor = True
        Me.btnSelectContacts.Visible = False
        '
        'btnSelectContexts
        '
        Me.btnSelectContexts.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSelectContexts.Image = My.Resources.Resources.EditPlain_16
        Me.btnSelectContexts.Location = New System.Drawing.Point(142, 2)
        Me.btnSelectContexts.Name = "btnSelectContexts"
        Me.btnSelectContexts.Size = New System.Drawing.Size(28, 26)
        Me.btnSelectContexts.TabIndex = 41
        Me.ToolTipMain.SetToolTip(Me.btnSelectContexts, "Modify the selected contexts")
        Me.btnSelectContexts.UseVisualStyleBackColor = True
        Me.btnSelectContexts.Visible = False
        '
        'chkHideItemsFromLists
        '
        Me.chkHideItemsFromLists.AutoSize = True
        Me.chkHideItemsFromLists.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkHideItemsFromLists.Location = New System.Drawing.Point(11, 92)
        Me.chkHideItemsFromLists.Name = "chkHideItemsFromLists"
        Me.chkHideItemsFromLists.Size = New System.Drawing.Size(350, 22)
        Me.chkHideItemsFromLists.TabIndex = 2
        Me.chkHideItemsFromLists.Text = "Display items only in the related View"
        Me.ToolTipMain.SetToolTip(Me.chkHideItemsFromLists, "When this filter is selected, task items will only appear in the View they were c" & _
        "reated in.")
        Me.chkHideItemsFromLists.UseVisualStyleBackColor = True
        '
        'chkIncludeTasksWithExpiredDates
        '
        Me.chkIncludeTasksWithExpiredDates.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeTasksWithExpiredDates.AutoSize = True
        Me.chkIncludeTasksWithExpiredDates.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkIncludeTasksWithExpiredDates.Location = New System.Drawing.Point(12, 63)
        Me.chkIncludeTasksWithExpiredDates.Name = "chkIncludeTasksWithExpiredDates"
        Me.chkIncludeTasksWithExpiredDates.Size = New System.Drawing.Size(207, 22)
        Me.chkIncludeTasksWithExpiredDates.TabIndex = 3
        Me.chkIncludeTasksWithExpiredDates.Text = "Include items with expired dates"
        Me.ToolTipMain.SetToolTip(Me.chkIncludeTasksWithExpiredDates, "When checked, items with a past start/due date that is not <empty> may appear in" & _
        " date based Views, even if they are expired.")
        Me.chkIncludeTasksWithExpiredDates.UseVisualStyleBackColor = True
        '
        'chkIncludeTasksWithUnspecifiedDates
        '
        Me.chkIncludeTasksWithUnspecifiedDates.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeTasksWithUnspecifiedDates.AutoSize = True
        Me.chkIncludeTasksWithUnspecifiedDates.Checked = True
        Me.chkIncludeTasksWithUnspecifiedDates.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeTasksWithUnspecifiedDates.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkIncludeTasksWithUnspecifiedDates.Location = New System.Drawing.Point(12, 33)
        Me.chkIncludeTasksWithUnspecifiedDates.Name = "chkIncludeTasksWithUnspecifiedDates"
        Me.chkIncludeTasksWithUnspecifiedDates.Size = New System.Drawing.Size(229, 22)
        Me.chkIncludeTasksWithUnspecifiedDates.TabIndex = 2
        Me.chkIncludeTasksWithUnspecifiedDates.Text = "Include items with <empty> dates"
        Me.ToolTipMain.SetToolTip(Me.chkIncludeTasksWithUnspecifiedDates, "When checked, items with no defined start/due date may appear in date based Views" & _
        ".")
        Me.chkIncludeTasksWithUnspecifiedDates.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSave.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(244, 60)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(87, 27)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "OK"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(337, 60)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 27)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkNotBold
        '
        Me.chkNotBold.AutoSize = True
        Me.chkNotBold.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkNotBold.Location = New System.Drawing.Point(317, 14)
        Me.chkNotBold.Name = "chkNotBold"
        Me.chkNotBold.Size = New System.Drawing.Size(74, 22)
        Me.chkNotBold.TabIndex = 82
        Me.chkNotBold.Text = "Not bold"
        Me.chkNotBold.UseVisualStyleBackColor = True
        Me.chkNotBold.Visible = False
        '
        'chkBold
        '
        Me.chkBold.AutoSize = True
        Me.chkBold.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkBold.Location = New System.Drawing.Point(245, 12)
        Me.chkBold.Name = "chkBold"
        Me.chkBold.Size = New System.Drawing.Size(52, 22)
        Me.chkBold.TabIndex = 81
        Me.chkBold.Text = "Bold"
        Me.chkBold.UseVisualStyleBackColor = True
        Me.chkBold.Visible = False
        '
        'TabControl
        '
        Me.TabControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl.Controls.Add(Me.tabBasic)
        Me.TabControl.Controls.Add(Me.tabAdvanced)
        Me.TabControl.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl.Location = New System.Drawing.Point(7, 71)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(417, 492)
        Me.TabControl.TabIndex = 1000
        '
        'tabBasic
        '
        Me.tabBasic.Controls.Add(Me.PP_Done)
        Me.tabBasic.Controls.Add(Me.PP_Priority)
        Me.tabBasic.Controls.Add(Me.PP_DueDate)
        Me.tabBasic.Controls.Add(Me.PP_StartDate)
        Me.tabBasic.Controls.Add(Me.PP_CompletionDate)
        Me.tabBasic.Controls.Add(Me.PP_Status)
        Me.tabBasic.Controls.Add(Me.PP_Recurrence)
        Me.tabBasic.Controls.Add(Me.PP_CreationDate)
        Me.tabBasic.Controls.Add(Me.PP_PercentDone)
        Me.tabBasic.Controls.Add(Me.PP_Type)
        Me.tabBasic.Controls.Add(Me.PP_TimeLeft)
        Me.tabBasic.Controls.Add(Me.PP_AssignedTo)
        Me.tabBasic.Controls.Add(Me.PP_TimeSpent)
        Me.tabBasic.Controls.Add(Me.PP_Context)
        Me.tabBasic.Controls.Add(Me.PP_TimeEstimate)
        Me.tabBasic.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabBasic.Location = New System.Drawing.Point(4, 27)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBasic.Size = New System.Drawing.Size(409, 461)
        Me.tabBasic.TabIndex = 0
        Me.tabBasic.Text = "Basic"
        Me.tabBasic.UseVisualStyleBackColor = True
        '
        'PP_Done
        '
        Me.PP_Done.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_Done.Controls.Add(Me.chkDone)
        Me.PP_Done.Controls.Add(Me.cmbDone)
        Me.PP_Done.Location = New System.Drawing.Point(6, 6)
        Me.PP_Done.Name = "PP_Done"
        Me.PP_Done.Size = New System.Drawing.Size(417, 31)
        Me.PP_Done.TabIndex = 6
        Me.PP_Done.TabStop = True
        '
        'chkDone
        '
        Me.chkDone.AutoSize = True
        Me.chkDone.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkDone.Location = New System.Drawing.Point(7, 5)
        Me.chkDone.Name = "chkDone"
        Me.chkDone.Size = New System.Drawing.Size(55, 22)
        Me.chkDone.TabIndex = 7
        Me.chkDone.Text = "Done"
        Me.chkDone.UseVisualStyleBackColor = True
        '
        'cmbDone
        '
        Me.cmbDone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDone.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbDone.FormattingEnabled = True
        Me.cmbDone.Items.AddRange(New Object() {"Yes", "No"})
        Me.cmbDone.Location = New System.Drawing.Point(142, 3)
        Me.cmbDone.Name = "cmbDone"
        Me.cmbDone.Size = New System.Drawing.Size(253, 26)
        Me.cmbDone.TabIndex = 8
        Me.cmbDone.Tag = "Ignore"
        Me.cmbDone.Visible = False
        '
        'PP_Priority
        '
        Me.PP_Priority.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_Priority.Controls.Add(Me.cmbPriorityComparison)
        Me.PP_Priority.Controls.Add(Me.chkPriority)
        Me.PP_Priority.Controls.Add(Me.cmbPriority)
        Me.PP_Priority.Location = New System.Drawing.Point(6, 66)
        Me.PP_Priority.Name = "PP_Priority"
        Me.PP_Priority.Size = New System.Drawing.Size(417, 31)
        Me.PP_Priority.TabIndex = 9
        Me.PP_Priority.TabStop = True
        Me.PP_Priority.Visible = False
        '
        'cmbPriorityComparison
        '
        Me.cmbPriorityComparison.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriorityComparison.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbPriorityComparison.FormattingEnabled = True
        Me.cmbPriorityComparison.Items.AddRange(New Object() {"is equal to", "is less than", "is greater than", "is below"})
        Me.cmbPriorityComparison.Location = New System.Drawing.Point(142, 3)
        Me.cmbPriorityComparison.Name = "cmbPriorityComparison"
        Me.cmbPriorityComparison.Size = New System.Drawing.Size(117, 26)
        Me.cmbPriorityComparison.TabIndex = 11
        Me.cmbPriorityComparison.Tag = "Ignore"
        Me.cmbPriorityComparison.Visible = False
        '
        'chkPriority
        '
        Me.chkPriority.AutoSize = True
        Me.chkPriority.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkPriority.Location = New System.Drawing.Point(7, 5)
        Me.chkPriority.Name = "chkPriority"
        Me.chkPriority.Size = New System.Drawing.Size(68, 22)
        Me.chkPriority.TabIndex = 10
        Me.chkPriority.Text = "Priority"
        Me.chkPriority.UseVisualStyleBackColor = True
        '
        'cmbPriority
        '
        Me.cmbPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriority.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbPriority.FormattingEnabled = True
        Me.cmbPriority.Items.AddRange(New Object() {"High", "Medium", "Normal", "Low", "None"})
        Me.cmbPriority.Location = New System.Drawing.Point(263, 3)
        Me.cmbPriority.Name = "cmbPriority"
        Me.cmbPriority.Size = New System.Drawing.Size(132, 26)
        Me.cmbPriority.TabIndex = 12
        Me.cmbPriority.Tag = "Ignore"
        Me.cmbPriority.Visible = False
        '
        'PP_DueDate
        '
        Me.PP_DueDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_DueDate.Controls.Add(Me.btnDueDatePresets)
        Me.PP_DueDate.Controls.Add(Me.dtpDueDate)
        Me.PP_DueDate.Controls.Add(Me.chkDueDate)
        Me.PP_DueDate.Controls.Add(Me.cmbDueDateComparison)
        Me.PP_DueDate.Location = New System.Drawing.Point(6, 96)
        Me.PP_DueDate.Name = "PP_DueDate"
        Me.PP_DueDate.Size = New System.Drawing.Size(417, 31)
        Me.PP_DueDate.TabIndex = 13
        Me.PP_DueDate.TabStop = True
        Me.PP_DueDate.Visible = False
        '
        'dtpDueDate
        '
        Me.dtpDueDate.CalendarFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dtpDueDate.CustomFormat = ""
        Me.dtpDueDate.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dtpDueDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDueDate.Location = New System.Drawing.Point(264, 4)
        Me.dtpDueDate.Name = "dtpDueDate"
        Me.dtpDueDate.Size = New System.Drawing.Size(99, 23)
        Me.dtpDueDate.TabIndex = 16
        Me.dtpDueDate.Visible = False
        '
        'chkDueDate
        '
        Me.chkDueDate.AutoSize = True
        Me.chkDueDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkDueDate.Location = New System.Drawing.Point(7, 5)
        Me.chkDueDate.Name = "chkDueDate"
        Me.chkDueDate.Size = New System.Drawing.Size(77, 22)
        Me.chkDueDate.TabIndex = 14
        Me.chkDueDate.Text = "Due Date"
        Me.chkDueDate.UseVisualStyleBackColor = True
        '
        'cmbDueDateComparison
        '
        Me.cmbDueDateComparison.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDueDateComparison.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbDueDateComparison.FormattingEnabled = True
        Me.cmbDueDateComparison.Items.AddRange(New Object() {"is today", "is tomorrow", "is in the next 7 days", "is in the next 14 days", "is this week", "is within a month", "is this month", "is expired", "is not set", "is on or after", "is on or before", "is on"})
        Me.cmbDueDateComparison.Location = New System.Drawing.Point(142, 2)
        Me.cmbDueDateComparison.Name = "cmbDueDateComparison"
        Me.cmbDueDateComparison.Size = New System.Drawing.Size(117, 26)
        Me.cmbDueDateComparison.TabIndex = 15
        Me.cmbDueDateComparison.Tag = "Ignore"
        Me.cmbDueDateComparison.Visible = False
        '
        'PP_StartDate
        '
        Me.PP_StartDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_StartDate.Controls.Add(Me.btnStartDatePresets)
        Me.PP_StartDate.Controls.Add(Me.dtpStartDate)
        Me.PP_StartDate.Controls.Add(Me.chkStartDate)
        Me.PP_StartDate.Controls.Add(Me.cmbStartDateComparison)
        Me.PP_StartDate.Location = New System.Drawing.Point(6, 126)
        Me.PP_StartDate.Name = "PP_StartDate"
        Me.PP_StartDate.Size = New System.Drawing.Size(417, 31)
        Me.PP_StartDate.TabIndex = 18
        Me.PP_StartDate.TabStop = True
        Me.PP_StartDate.Visible = False
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CalendarFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dtpStartDate.CustomFormat = ""
        Me.dtpStartDate.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDate.Location = New System.Drawing.Point(264, 4)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(99, 23)
        Me.dtpStartDate.TabIndex = 21
        Me.dtpStartDate.Visible = False
        '
        'chkStartDate
        '
        Me.chkStartDate.AutoSize = True
        Me.chkStartDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkStartDate.Location = New System.Drawing.Point(7, 5)
        Me.chkStartDate.Name = "chkStartDate"
        Me.chkStartDate.Size = New System.Drawing.Size(83, 22)
        Me.chkStartDate.TabIndex = 19
        Me.chkStartDate.Text = "Start Date"
        Me.chkStartDate.UseVisualStyleBackColor = True
        '
        'cmbStartDateComparison
        '
        Me.cmbStartDateComparison.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStartDateComparison.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbStartDateComparison.FormattingEnabled = True
        Me.cmbStartDateComparison.Items.AddRange(New Object() {"is today", "is tomorrow", "is in the next 7 days", "is in the next 14 days", "is this week", "is within a month", "is this month", "is expired", "is not set", "is on or after", "is on or before", "is on"})
        Me.cmbStartDateComparison.Location = New System.Drawing.Point(142, 2)
        Me.cmbStartDateComparison.Name = "cmbStartDateComparison"
        Me.cmbStartDateComparison.Size = New System.Drawing.Size(117, 26)
        Me.cmbStartDateComparison.TabIndex = 20
        Me.cmbStartDateComparison.Tag = "Ignore"
        Me.cmbStartDateComparison.Visible = False
        '
        'PP_CompletionDate
        '
        Me.PP_CompletionDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_CompletionDate.Controls.Add(Me.btnCompletionDatePresets)
        Me.PP_CompletionDate.Controls.Add(Me.dtpCompletionDate)
        Me.PP_CompletionDate.Controls.Add(Me.chkCompletionDate)
        Me.PP_CompletionDate.Controls.Add(Me.cmbCompletionDateComparison)
        Me.PP_CompletionDate.Location = New System.Drawing.Point(6, 186)
        Me.PP_CompletionDate.Name = "PP_CompletionDate"
        Me.PP_CompletionDate.Size = New System.Drawing.Size(417, 31)
        Me.PP_CompletionDate.TabIndex = 28
        Me.PP_CompletionDate.TabStop = True
        Me.PP_CompletionDate.Visible = False
        '
        'dtpCompletionDate
        '
        Me.dtpCompletionDate.CalendarFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dtpCompletionDate.CustomFormat = ""
        Me.dtpCompletionDate.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dtpCompletionDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCompletionDate.Location = New System.Drawing.Point(264, 4)
        Me.dtpCompletionDate.Name = "dtpCompletionDate"
        Me.dtpCompletionDate.Size = New System.Drawing.Size(99, 23)
        Me.dtpCompletionDate.TabIndex = 31
        Me.dtpCompletionDate.Visible = False
        '
        'chkCompletionDate
        '
        Me.chkCompletionDate.AutoSize = True
        Me.chkCompletionDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkCompletionDate.Location = New System.Drawing.Point(7, 5)
        Me.chkCompletionDate.Name = "chkCompletionDate"
        Me.chkCompletionDate.Size = New System.Drawing.Size(118, 22)
        Me.chkCompletionDate.TabIndex = 29
        Me.chkCompletionDate.Text = "Completion Date"
        Me.chkCompletionDate.UseVisualStyleBackColor = True
        '
        'cmbCompletionDateComparison
        '
        Me.cmbCompletionDateComparison.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCompletionDateComparison.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbCompletionDateComparison.FormattingEnabled = True
        Me.cmbCompletionDateComparison.Items.AddRange(New Object() {"is today", "is yesterday", "is this week", "is this month", "is in the last 7 days", "is in the last 30 days", "is not set", "is on or after", "is on or before", "is on"})
        Me.cmbCompletionDateComparison.Location = New System.Drawing.Point(142, 2)
        Me.cmbCompletionDateComparison.Name = "cmbCompletionDateComparison"
        Me.cmbCompletionDateComparison.Size = New System.Drawing.Size(117, 26)
        Me.cmbCompletionDateComparison.TabIndex = 30
        Me.cmbCompletionDateComparison.Tag = "Ignore"
        Me.cmbCompletionDateComparison.Visible = False
        '
        'PP_Status
        '
        Me.PP_Status.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_Status.Controls.Add(Me.btnSelectStatuses)
        Me.PP_Status.Controls.Add(Me.lblSelectedStatuses)
        Me.PP_Status.Controls.Add(Me.chkStatus)
        Me.PP_Status.Location = New System.Drawing.Point(6, 36)
        Me.PP_Status.Name = "PP_Status"
        Me.PP_Status.Size = New System.Drawing.Size(417, 31)
        Me.PP_Status.TabIndex = 84
        Me.PP_Status.TabStop = True
        '
        'lblSelectedStatuses
        '
        Me.lblSelectedStatuses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectedStatuses.AutoEllipsis = True
        Me.lblSelectedStatuses.BackColor = System.Drawing.SystemColors.Window
        Me.lblSelectedStatuses.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSelectedStatuses.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSelectedStatuses.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSelectedStatuses.Location = New System.Drawing.Point(174, 5)
        Me.lblSelectedStatuses.Name = "lblSelectedStatuses"
        Me.lblSelectedStatuses.Size = New System.Drawing.Size(221, 22)
        Me.lblSelectedStatuses.TabIndex = 36
        Me.lblSelectedStatuses.Text = "[status]"
        Me.lblSelectedStatuses.Visible = False
        '
        'chkStatus
        '
        Me.chkStatus.AutoSize = True
        Me.chkStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkStatus.Location = New System.Drawing.Point(7, 5)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(61, 22)
        Me.chkStatus.TabIndex = 3
        Me.chkStatus.Text = "Status"
        Me.chkStatus.UseVisualStyleBackColor = True
        '
        'PP_Recurrence
        '
        Me.PP_Recurrence.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_Recurrence.Controls.Add(Me.chkRecurrence)
        Me.PP_Recurrence.Controls.Add(Me.cmbRecurrence)
        Me.PP_Recurrence.Location = New System.Drawing.Point(6, 426)
        Me.PP_Recurrence.Name = "PP_Recurrence"
        Me.PP_Recurrence.Size = New System.Drawing.Size(417, 31)
        Me.PP_Recurrence.TabIndex = 61
        Me.PP_Recurrence.TabStop = True
        Me.PP_Recurrence.Visible = False
        '
        'chkRecurrence
        '
        Me.chkRecurrence.AutoSize = True
        Me.chkRecurrence.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkRecurrence.Location = New System.Drawing.Point(7, 5)
        Me.chkRecurrence.Name = "chkRecurrence"
        Me.chkRecurrence.Size = New System.Drawing.Size(93, 22)
        Me.chkRecurrence.TabIndex = 62
        Me.chkRecurrence.Text = "Recurrence"
        Me.chkRecurrence.UseVisualStyleBackColor = True
        '
        'cmbRecurrence
        '
        Me.cmbRecurrence.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRecurrence.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbRecurrence.FormattingEnabled = True
        Me.cmbRecurrence.Items.AddRange(New Object() {"is", "is not"})
        Me.cmbRecurrence.Location = New System.Drawing.Point(142, 3)
        Me.cmbRecurrence.Name = "cmbRecurrence"
        Me.cmbRecurrence.Size = New System.Drawing.Size(251, 26)
        Me.cmbRecurrence.TabIndex = 63
        Me.cmbRecurrence.Tag = "Ignore"
        Me.cmbRecurrence.Visible = False
        '
        'PP_CreationDate
        '
        Me.PP_CreationDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_CreationDate.Controls.Add(Me.btnCreationDatePresets)
        Me.PP_CreationDate.Controls.Add(Me.dtpCreationDate)
        Me.PP_CreationDate.Controls.Add(Me.chkCreationDate)
        Me.PP_CreationDate.Controls.Add(Me.cmbCreationDateComparison)
        Me.PP_CreationDate.Location = New System.Drawing.Point(6, 156)
        Me.PP_CreationDate.Name = "PP_CreationDate"
        Me.PP_CreationDate.Size = New System.Drawing.Size(417, 31)
        Me.PP_CreationDate.TabIndex = 23
        Me.PP_CreationDate.TabStop = True
        Me.PP_CreationDate.Visible = False
        '
        'dtpCreationDate
        '
        Me.dtpCreationDate.CalendarFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dtpCreationDate.CustomFormat = ""
        Me.dtpCreationDate.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dtpCreationDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCreationDate.Location = New System.Drawing.Point(264, 4)
        Me.dtpCreationDate.Name = "dtpCreationDate"
        Me.dtpCreationDate.Size = New System.Drawing.Size(99, 23)
        Me.dtpCreationDate.TabIndex = 26
        Me.dtpCreationDate.Visible = False
        '
        'chkCreationDate
        '
        Me.chkCreationDate.AutoSize = True
        Me.chkCreationDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkCreationDate.Location = New System.Drawing.Point(7, 5)
        Me.chkCreationDate.Name = "chkCreationDate"
        Me.chkCreationDate.Size = New System.Drawing.Size(103, 22)
        Me.chkCreationDate.TabIndex = 24
        Me.chkCreationDate.Text = "Creation Date"
        Me.chkCreationDate.UseVisualStyleBackColor = True
        '
        'cmbCreationDateComparison
        '
        Me.cmbCreationDateComparison.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCreationDateComparison.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbCreationDateComparison.FormattingEnabled = True
        Me.cmbCreationDateComparison.Items.AddRange(New Object() {"is today", "is yesterday", "is this week", "is this month", "is in the last 7 days", "is in the last 30 days", "is on or after", "is on or before", "is on"})
        Me.cmbCreationDateComparison.Location = New System.Drawing.Point(142, 2)
        Me.cmbCreationDateComparison.Name = "cmbCreationDateComparison"
        Me.cmbCreationDateComparison.Size = New System.Drawing.Size(117, 26)
        Me.cmbCreationDateComparison.TabIndex = 25
        Me.cmbCreationDateComparison.Tag = "Ignore"
        Me.cmbCreationDateComparison.Visible = False
        '
        'PP_PercentDone
        '
        Me.PP_PercentDone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_PercentDone.Controls.Add(Me.lblPercent)
        Me.PP_PercentDone.Controls.Add(Me.ncmbPercentDone)
        Me.PP_PercentDone.Controls.Add(Me.cmbPercentDoneComparison)
        Me.PP_PercentDone.Controls.Add(Me.chkPercentDone)
        Me.PP_PercentDone.Location = New System.Drawing.Point(6, 396)
        Me.PP_PercentDone.Name = "PP_PercentDone"
        Me.PP_PercentDone.Size = New System.Drawing.Size(417, 31)
        Me.PP_PercentDone.TabIndex = 57
        Me.PP_PercentDone.TabStop = True
        Me.PP_PercentDone.Visible = False
        '
        'lblPercent
        '
        Me.lblPercent.AutoSize = True
        Me.lblPercent.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPercent.Location = New System.Drawing.Point(332, 7)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(18, 18)
        Me.lblPercent.TabIndex = 66
        Me.lblPercent.Tag = "Ignore"
        Me.lblPercent.Text = "%"
        Me.lblPercent.Visible = False
        '
        'ncmbPercentDone
        '
        Me.ncmbPercentDone.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ncmbPercentDone.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.ncmbPercentDone.Location = New System.Drawing.Point(264, 4)
        Me.ncmbPercentDone.Name = "ncmbPercentDone"
        Me.ncmbPercentDone.Size = New System.Drawing.Size(60, 23)
        Me.ncmbPercentDone.TabIndex = 60
        Me.ncmbPercentDone.Visible = False
        '
        'cmbPercentDoneComparison
        '
        Me.cmbPercentDoneComparison.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercentDoneComparison.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbPercentDoneComparison.FormattingEnabled = True
        Me.cmbPercentDoneComparison.Items.AddRange(New Object() {"is equal to", "is at least", "is at most"})
        Me.cmbPercentDoneComparison.Location = New System.Drawing.Point(142, 3)
        Me.cmbPercentDoneComparison.Name = "cmbPercentDoneComparison"
        Me.cmbPercentDoneComparison.Size = New System.Drawing.Size(117, 26)
        Me.cmbPercentDoneComparison.TabIndex = 59
        Me.cmbPercentDoneComparison.Tag = "Ignore"
        Me.cmbPercentDoneComparison.Visible = False
        '
        'chkPercentDone
        '
        Me.chkPercentDone.AutoSize = True
        Me.chkPercentDone.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkPercentDone.Location = New System.Drawing.Point(7, 5)
        Me.chkPercentDone.Name = "chkPercentDone"
        Me.chkPercentDone.Size = New System.Drawing.Size(104, 22)
        Me.chkPercentDone.TabIndex = 58
        Me.chkPercentDone.Text = "Percent Done"
        Me.chkPercentDone.UseVisualStyleBackColor = True
        '
        'PP_Type
        '
        Me.PP_Type.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_Type.Controls.Add(Me.btnSelectTypes)
        Me.PP_Type.Controls.Add(Me.lblSelectedTypes)
        Me.PP_Type.Controls.Add(Me.chkType)
        Me.PP_Type.Location = New System.Drawing.Point(6, 216)
        Me.PP_Type.Name = "PP_Type"
        Me.PP_Type.Size = New System.Drawing.Size(417, 31)
        Me.PP_Type.TabIndex = 33
        Me.PP_Type.TabStop = True
        Me.PP_Type.Visible = False
        '
        'lblSelectedTypes
        '
        Me.lblSelectedTypes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectedTypes.AutoEllipsis = True
        Me.lblSelectedTypes.BackColor = System.Drawing.SystemColors.Window
        Me.lblSelectedTypes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSelectedTypes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSelectedTypes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSelectedTypes.Location = New System.Drawing.Point(174, 5)
        Me.lblSelectedTypes.Name = "lblSelectedTypes"
        Me.lblSelectedTypes.Size = New System.Drawing.Size(221, 22)
        Me.lblSelectedTypes.TabIndex = 28
        Me.lblSelectedTypes.Text = "[types]"
        Me.lblSelectedTypes.Visible = False
        '
        'chkType
        '
        Me.chkType.AutoSize = True
        Me.chkType.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkType.Location = New System.Drawing.Point(7, 5)
        Me.chkType.Name = "chkType"
        Me.chkType.Size = New System.Drawing.Size(54, 22)
        Me.chkType.TabIndex = 34
        Me.chkType.Text = "Type"
        Me.chkType.UseVisualStyleBackColor = True
        '
        'PP_TimeLeft
        '
        Me.PP_TimeLeft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_TimeLeft.Controls.Add(Me.tboxTimeLeft)
        Me.PP_TimeLeft.Controls.Add(Me.cmbTimeLeftComparison)
        Me.PP_TimeLeft.Controls.Add(Me.chkTimeLeft)
        Me.PP_TimeLeft.Location = New System.Drawing.Point(6, 366)
        Me.PP_TimeLeft.Name = "PP_TimeLeft"
        Me.PP_TimeLeft.Size = New System.Drawing.Size(417, 31)
        Me.PP_TimeLeft.TabIndex = 52
        Me.PP_TimeLeft.TabStop = True
        Me.PP_TimeLeft.Visible = False
        '
        'tboxTimeLeft
        '
        Me.tboxTimeLeft.EditorFormEnabled = True
        Me.tboxTimeLeft.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tboxTimeLeft.Location = New System.Drawing.Point(262, 4)
        Me.tboxTimeLeft.Name = "tboxTimeLeft"
        Me.tboxTimeLeft.Size = New System.Drawing.Size(133, 21)
        Me.tboxTimeLeft.TabIndex = 55
        Me.tboxTimeLeft.Value = System.TimeSpan.Parse("00:00:00")
        Me.tboxTimeLeft.Visible = False
        '
        'cmbTimeLeftComparison
        '
        Me.cmbTimeLeftComparison.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTimeLeftComparison.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbTimeLeftComparison.FormattingEnabled = True
        Me.cmbTimeLeftComparison.Items.AddRange(New Object() {"is equal to", "is at least", "is at most"})
        Me.cmbTimeLeftComparison.Location = New System.Drawing.Point(142, 3)
        Me.cmbTimeLeftComparison.Name = "cmbTimeLeftComparison"
        Me.cmbTimeLeftComparison.Size = New System.Drawing.Size(117, 26)
        Me.cmbTimeLeftComparison.TabIndex = 54
        Me.cmbTimeLeftComparison.Tag = "Ignore"
        Me.cmbTimeLeftComparison.Visible = False
        '
        'chkTimeLeft
        '
        Me.chkTimeLeft.AutoSize = True
        Me.chkTimeLeft.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkTimeLeft.Location = New System.Drawing.Point(7, 5)
        Me.chkTimeLeft.Name = "chkTimeLeft"
        Me.chkTimeLeft.Size = New System.Drawing.Size(79, 22)
        Me.chkTimeLeft.TabIndex = 53
        Me.chkTimeLeft.Text = "Time Left"
        Me.chkTimeLeft.UseVisualStyleBackColor = True
        '
        'PP_AssignedTo
        '
        Me.PP_AssignedTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_AssignedTo.Controls.Add(Me.btnSelectContacts)
        Me.PP_AssignedTo.Controls.Add(Me.lblSelectedContacts)
        Me.PP_AssignedTo.Controls.Add(Me.chkAssignedTo)
        Me.PP_AssignedTo.Location = New System.Drawing.Point(6, 246)
        Me.PP_AssignedTo.Name = "PP_AssignedTo"
        Me.PP_AssignedTo.Size = New System.Drawing.Size(417, 31)
        Me.PP_AssignedTo.TabIndex = 36
        Me.PP_AssignedTo.TabStop = True
        Me.PP_AssignedTo.Visible = False
        '
        'lblSelectedContacts
        '
        Me.lblSelectedContacts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectedContacts.AutoEllipsis = True
        Me.lblSelectedContacts.BackColor = System.Drawing.SystemColors.Window
        Me.lblSelectedContacts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSelectedContacts.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSelectedContacts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSelectedContacts.Location = New System.Drawing.Point(174, 5)
        Me.lblSelectedContacts.Name = "lblSelectedContacts"
        Me.lblSelectedContacts.Size = New System.Drawing.Size(221, 22)
        Me.lblSelectedContacts.TabIndex = 31
        Me.lblSelectedContacts.Text = "[contacts]"
        Me.lblSelectedContacts.Visible = False
        '
        'chkAssignedTo
        '
        Me.chkAssignedTo.AutoSize = True
        Me.chkAssignedTo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkAssignedTo.Location = New System.Drawing.Point(7, 5)
        Me.chkAssignedTo.Name = "chkAssignedTo"
        Me.chkAssignedTo.Size = New System.Drawing.Size(92, 22)
        Me.chkAssignedTo.TabIndex = 37
        Me.chkAssignedTo.Text = "Assigned To"
        Me.chkAssignedTo.UseVisualStyleBackColor = True
        '
        'PP_TimeSpent
        '
        Me.PP_TimeSpent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_TimeSpent.Controls.Add(Me.tboxTimeSpent)
        Me.PP_TimeSpent.Controls.Add(Me.cmbTimeSpentComparison)
        Me.PP_TimeSpent.Controls.Add(Me.chkTimeSpent)
        Me.PP_TimeSpent.Location = New System.Drawing.Point(6, 336)
        Me.PP_TimeSpent.Name = "PP_TimeSpent"
        Me.PP_TimeSpent.Size = New System.Drawing.Size(417, 31)
        Me.PP_TimeSpent.TabIndex = 47
        Me.PP_TimeSpent.TabStop = True
        Me.PP_TimeSpent.Visible = False
        '
        'tboxTimeSpent
        '
        Me.tboxTimeSpent.EditorFormEnabled = True
        Me.tboxTimeSpent.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tboxTimeSpent.Location = New System.Drawing.Point(262, 4)
        Me.tboxTimeSpent.Name = "tboxTimeSpent"
        Me.tboxTimeSpent.Size = New System.Drawing.Size(133, 21)
        Me.tboxTimeSpent.TabIndex = 50
        Me.tboxTimeSpent.Value = System.TimeSpan.Parse("00:00:00")
        Me.tboxTimeSpent.Visible = False
        '
        'cmbTimeSpentComparison
        '
        Me.cmbTimeSpentComparison.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTimeSpentComparison.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbTimeSpentComparison.FormattingEnabled = True
        Me.cmbTimeSpentComparison.Items.AddRange(New Object() {"is equal to", "is at least", "is at most"})
        Me.cmbTimeSpentComparison.Location = New System.Drawing.Point(142, 3)
        Me.cmbTimeSpentComparison.Name = "cmbTimeSpentComparison"
        Me.cmbTimeSpentComparison.Size = New System.Drawing.Size(117, 26)
        Me.cmbTimeSpentComparison.TabIndex = 49
        Me.cmbTimeSpentComparison.Tag = "Ignore"
        Me.cmbTimeSpentComparison.Visible = False
        '
        'chkTimeSpent
        '
        Me.chkTimeSpent.AutoSize = True
        Me.chkTimeSpent.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkTimeSpent.Location = New System.Drawing.Point(7, 5)
        Me.chkTimeSpent.Name = "chkTimeSpent"
        Me.chkTimeSpent.Size = New System.Drawing.Size(89, 22)
        Me.chkTimeSpent.TabIndex = 48
        Me.chkTimeSpent.Text = "Time Spent"
        Me.chkTimeSpent.UseVisualStyleBackColor = True
        '
        'PP_Context
        '
        Me.PP_Context.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_Context.Controls.Add(Me.btnSelectContexts)
        Me.PP_Context.Controls.Add(Me.lblSelectedContexts)
        Me.PP_Context.Controls.Add(Me.chkContext)
        Me.PP_Context.Location = New System.Drawing.Point(6, 276)
        Me.PP_Context.Name = "PP_Context"
        Me.PP_Context.Size = New System.Drawing.Size(417, 31)
        Me.PP_Context.TabIndex = 39
        Me.PP_Context.TabStop = True
        Me.PP_Context.Visible = False
        '
        'lblSelectedContexts
        '
        Me.lblSelectedContexts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectedContexts.AutoEllipsis = True
        Me.lblSelectedContexts.BackColor = System.Drawing.SystemColors.Window
        Me.lblSelectedContexts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSelectedContexts.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSelectedContexts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSelectedContexts.Location = New System.Drawing.Point(174, 5)
        Me.lblSelectedContexts.Name = "lblSelectedContexts"
        Me.lblSelectedContexts.Size = New System.Drawing.Size(221, 22)
        Me.lblSelectedContexts.TabIndex = 34
        Me.lblSelectedContexts.Text = "[contacts]"
        Me.lblSelectedContexts.Visible = False
        '
        'chkContext
        '
        Me.chkContext.AutoSize = True
        Me.chkContext.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkContext.Location = New System.Drawing.Point(7, 5)
        Me.chkContext.Name = "chkContext"
        Me.chkContext.Size = New System.Drawing.Size(71, 22)
        Me.chkContext.TabIndex = 40
        Me.chkContext.Text = "Context"
        Me.chkContext.UseVisualStyleBackColor = True
        '
        'PP_TimeEstimate
        '
        Me.PP_TimeEstimate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_TimeEstimate.Controls.Add(Me.tboxTimeEstimate)
        Me.PP_TimeEstimate.Controls.Add(Me.cmbTimeEstimateComparison)
        Me.PP_TimeEstimate.Controls.Add(Me.chkTimeEstimate)
        Me.PP_TimeEstimate.Location = New System.Drawing.Point(6, 306)
        Me.PP_TimeEstimate.Name = "PP_TimeEstimate"
        Me.PP_TimeEstimate.Size = New System.Drawing.Size(417, 31)
        Me.PP_TimeEstimate.TabIndex = 42
        Me.PP_TimeEstimate.TabStop = True
        Me.PP_TimeEstimate.Visible = False
        '
        'tboxTimeEstimate
        '
        Me.tboxTimeEstimate.EditorFormEnabled = True
        Me.tboxTimeEstimate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tboxTimeEstimate.Location = New System.Drawing.Point(262, 5)
        Me.tboxTimeEstimate.Name = "tboxTimeEstimate"
        Me.tboxTimeEstimate.Size = New System.Drawing.Size(133, 21)
        Me.tboxTimeEstimate.TabIndex = 45
        Me.tboxTimeEstimate.Value = System.TimeSpan.Parse("00:00:00")
        Me.tboxTimeEstimate.Visible = False
        '
        'cmbTimeEstimateComparison
        '
        Me.cmbTimeEstimateComparison.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTimeEstimateComparison.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbTimeEstimateComparison.FormattingEnabled = True
        Me.cmbTimeEstimateComparison.Items.AddRange(New Object() {"is equal to", "is at least", "is at most"})
        Me.cmbTimeEstimateComparison.Location = New System.Drawing.Point(142, 3)
        Me.cmbTimeEstimateComparison.Name = "cmbTimeEstimateComparison"
        Me.cmbTimeEstimateComparison.Size = New System.Drawing.Size(117, 26)
        Me.cmbTimeEstimateComparison.TabIndex = 44
        Me.cmbTimeEstimateComparison.Tag = "Ignore"
        Me.cmbTimeEstimateComparison.Visible = False
        '
        'chkTimeEstimate
        '
        Me.chkTimeEstimate.AutoSize = True
        Me.chkTimeEstimate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkTimeEstimate.Location = New System.Drawing.Point(7, 5)
        Me.chkTimeEstimate.Name = "chkTimeEstimate"
        Me.chkTimeEstimate.Size = New System.Drawing.Size(103, 22)
        Me.chkTimeEstimate.TabIndex = 43
        Me.chkTimeEstimate.Text = "Time Estimate"
        Me.chkTimeEstimate.UseVisualStyleBackColor = True
        '
        'tabAdvanced
        '
        Me.tabAdvanced.Controls.Add(Me.lblLine2)
        Me.tabAdvanced.Controls.Add(Me.lblViewModeInfo)
        Me.tabAdvanced.Controls.Add(Me.cmbViewMode)
        Me.tabAdvanced.Controls.Add(Me.chkHideItemsFromLists)
        Me.tabAdvanced.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabAdvanced.Location = New System.Drawing.Point(4, 27)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAdvanced.Size = New System.Drawing.Size(409, 461)
        Me.tabAdvanced.TabIndex = 1
        Me.tabAdvanced.Text = "Advanced"
        Me.tabAdvanced.UseVisualStyleBackColor = True
        '
        'lblLine2
        '
        Me.lblLine2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine2.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.lblLine2.Location = New System.Drawing.Point(15, 77)
        Me.lblLine2.Name = "lblLine2"
        Me.lblLine2.Size = New System.Drawing.Size(376, 1)
        Me.lblLine2.TabIndex = 3
        '
        'lblViewModeInfo
        '
        Me.lblViewModeInfo.AutoSize = True
        Me.lblViewModeInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblViewModeInfo.Location = New System.Drawing.Point(8, 11)
        Me.lblViewModeInfo.Name = "lblViewModeInfo"
        Me.lblViewModeInfo.Size = New System.Drawing.Size(290, 18)
        Me.lblViewModeInfo.TabIndex = 0
        Me.lblViewModeInfo.Text = "Use the Dashboard's view mode"
        '
        'cmbViewMode
        '
        Me.cmbViewMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbViewMode.FormattingEnabled = True
        Me.cmbViewMode.Items.AddRange(New Object() {"Follow the dashboard (Recommended)", "Flat list", "Tree  (Dashboard)", "Kanban (Dashboard)"})
        Me.cmbViewMode.Location = New System.Drawing.Point(18, 37)
        Me.cmbViewMode.Name = "cmbViewMode"
        Me.cmbViewMode.Size = New System.Drawing.Size(190, 26)
        Me.cmbViewMode.TabIndex = 1
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.Controls.Add(Me.txtName)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.chkIncludeTasksWithExpiredDates)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.lblLine)
        Me.pnlBottom.Controls.Add(Me.lblName)
        Me.pnlBottom.Controls.Add(Me.chkIncludeTasksWithUnspecifiedDates)
        Me.pnlBottom.Location = New System.Drawing.Point(0, 561)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(432, 96)
        Me.pnlBottom.TabIndex = 999
        Me.pnlBottom.TabStop = True
        '
        'txtName
        '
        Me.txtName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtName.DateShortcutsEnabled = True
        Me.txtName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtName.Location = New System.Drawing.Point(148, 5)
        Me.txtName.Name = "txtName"
        Me.txtName.SelectAllOnFocus = True
        Me.txtName.Size = New System.Drawing.Size(251, 21)
        Me.txtName.TabIndex = 1
        '
        'lblLine
        '
        Me.lblLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.lblLine.Location = New System.Drawing.Point(0, -3)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(432, 1)
        Me.lblLine.TabIndex = 51
        '
        'lblName
        '
        Me.lblName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblName.Location = New System.Drawing.Point(12, 7)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(79, 18)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Filter name"
        '
        'FormHeader
        '
        Me.FormHeader.BackColor = System.Drawing.Color.White
        Me.FormHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.FormHeader.HeaderText = "Add/Edit Filter"
        Me.FormHeader.Location = New System.Drawing.Point(0, 0)
        Me.FormHeader.Name = "FormHeader"
        Me.FormHeader.Picture = My.Resources.Resources.Filter_Add_48
        Me.FormHeader.ShowHelpLabel = False
        Me.FormHeader.Size = New System.Drawing.Size(430, 65)
        Me.FormHeader.SubText = "Specify the tasks to include in the filtered list."
        Me.FormHeader.TabIndex = 83
        Me.FormHeader.TabStop = False
        '
        'myBarManager
        '
        Me.myBarManager.Controller = Me.myBarAndDockingController
        Me.myBarManager.DockControls.Add(Me.barDockControlTop)
        Me.myBarManager.DockControls.Add(Me.barDockControlBottom)
        Me.myBarManager.DockControls.Add(Me.barDockControlLeft)
        Me.myBarManager.DockControls.Add(Me.barDockControlRight)
        Me.myBarManager.Form = Me
        Me.myBarManager.MaxItemId = 0
        Me.myBarManager.ShowFullMenus = True
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(430, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 657)
        Me.barDockControlBottom.Size = New System.Drawing.Size(430, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 657)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(430, 0)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 657)
        '
        'pastDatesPresetsMenu
        '
        Me.pastDatesPresetsMenu.Manager = Me.myBarManager
        Me.pastDatesPresetsMenu.MenuAppearance.AppearanceMenu.Disabled.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.pastDatesPresetsMenu.MenuAppearance.AppearanceMenu.Hovered.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.pastDatesPresetsMenu.MenuAppearance.AppearanceMenu.Normal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.pastDatesPresetsMenu.MenuAppearance.AppearanceMenu.Pressed.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.pastDatesPresetsMenu.Name = "pastDatesPresetsMenu"
        '
        'futureDatesPresetsMenu
        '
        Me.futureDatesPresetsMenu.Manager = Me.myBarManager
        Me.futureDatesPresetsMenu.MenuAppearance.AppearanceMenu.Disabled.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.futureDatesPresetsMenu.MenuAppearance.AppearanceMenu.Hovered.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.futureDatesPresetsMenu.MenuAppearance.AppearanceMenu.Normal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.futureDatesPresetsMenu.MenuAppearance.AppearanceMenu.Pressed.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.futureDatesPresetsMenu.Name = "futureDatesPresetsMenu"
        '
        'TaskFilterForm
        '
        Me.AcceptButton = Me.btnSave
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(430, 657)
        Me.Controls.Add(Me.chkNotBold)
        Me.Controls.Add(Me.chkBold)
        Me.Controls.Add(Me.FormHeader)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(417, 666)
        Me.Name = "Add_Edit_Filter_Basic"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dummy_Filter"
        Me.TabControl.ResumeLayout(False)
        Me.tabBasic.ResumeLayout(False)
        Me.PP_Done.ResumeLayout(False)
        Me.PP_Done.PerformLayout()
        Me.PP_Priority.ResumeLayout(False)
        Me.PP_Priority.PerformLayout()
        Me.PP_DueDate.ResumeLayout(False)
        Me.PP_DueDate.PerformLayout()
        Me.PP_StartDate.ResumeLayout(False)
        Me.PP_StartDate.PerformLayout()
        Me.PP_CompletionDate.ResumeLayout(False)
        Me.PP_CompletionDate.PerformLayout()
        Me.PP_Status.ResumeLayout(False)
        Me.PP_Status.PerformLayout()
        Me.PP_Recurrence.ResumeLayout(False)
        Me.PP_Recurrence.PerformLayout()
        Me.PP_CreationDate.ResumeLayout(False)
        Me.PP_CreationDate.PerformLayout()
        Me.PP_PercentDone.ResumeLayout(False)
        Me.PP_PercentDone.PerformLayout()
        CType(Me.ncmbPercentDone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PP_Type.ResumeLayout(False)
        Me.PP_Type.PerformLayout()
        Me.PP_TimeLeft.ResumeLayout(False)
        Me.PP_TimeLeft.PerformLayout()
        Me.PP_AssignedTo.ResumeLayout(False)
        Me.PP_AssignedTo.PerformLayout()
        Me.PP_TimeSpent.ResumeLayout(False)
        Me.PP_TimeSpent.PerformLayout()
        Me.PP_Context.ResumeLayout(False)
        Me.PP_Context.PerformLayout()
        Me.PP_TimeEstimate.ResumeLayout(False)
        Me.PP_TimeEstimate.PerformLayout()
        Me.tabAdvanced.ResumeLayout(False)
        Me.tabAdvanced.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        CType(Me.myBarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.myBarAndDockingController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pastDatesPresetsMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.futureDatesPresetsMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
