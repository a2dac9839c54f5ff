Partial Class RecurrenceEditor
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecurrenceEditor))
        Me.uiLabelAction = New System.Windows.Forms.Label
        Me.uiInputEmailToAssignee = New System.Windows.Forms.CheckBox
        Me.uiLabelPreview = New System.Windows.Forms.LinkLabel
        Me.uiLabelEndDatePreview = New System.Windows.Forms.Label
        Me.uiLabelStartDatePreview = New System.Windows.Forms.Label
        Me.uiInputAction = New System.Windows.Forms.ComboBox
        Me.uiInputEndDateEnabled = New System.Windows.Forms.CheckBox
        Me.uiButtonEndDate = New System.Windows.Forms.Button
        Me.uiInputEndDate = New System.Windows.Forms.DateTimePicker
        Me.uiLabelStartDate = New System.Windows.Forms.Label
        Me.uiButtonStartDate = New System.Windows.Forms.Button
        Me.uiInputStartDate = New System.Windows.Forms.DateTimePicker
        Me.uiInputEmail = New System.Windows.Forms.CheckBox
        Me.uiLayoutProperties = New System.Windows.Forms.TableLayoutPanel
        Me.uiInputPattern = New System.Windows.Forms.ComboBox
        Me.uiLabelTime = New System.Windows.Forms.Label
        Me.uiButtonTime = New System.Windows.Forms.Button
        Me.uiInputTime = New System.Windows.Forms.DateTimePicker
        Me.uiLayoutPattern = New System.Windows.Forms.TableLayoutPanel
        Me.uiPanelAfterDone = New System.Windows.Forms.GroupBox
        Me.uiInputAfterDoneExcludeWeekend = New System.Windows.Forms.CheckBox
        Me.uiInputAfterDoneInterval = New System.Windows.Forms.NumericUpDown
        Me.uiPanelHourly = New System.Windows.Forms.GroupBox
        Me.uiInputHourlyFromNowAndNextProgramStart = New System.Windows.Forms.CheckBox
        Me.uiInputHourlyOnlyWhenRunning = New System.Windows.Forms.CheckBox
        Me.uiInputHourlyDontOnWeekends = New System.Windows.Forms.CheckBox
        Me.uiInputHourlyMinutes = New System.Windows.Forms.NumericUpDown
        Me.uiInputHourlyHours = New System.Windows.Forms.NumericUpDown
        Me.uiPanelWeekly = New System.Windows.Forms.GroupBox
        Me.uiInputWeeklySunday = New System.Windows.Forms.CheckBox
        Me.uiInputWeeklySaturday = New System.Windows.Forms.CheckBox
        Me.uiInputWeeklyFriday = New System.Windows.Forms.CheckBox
        Me.uiInputWeeklyThursday = New System.Windows.Forms.CheckBox
        Me.uiInputWeeklyWednesday = New System.Windows.Forms.CheckBox
        Me.uiInputWeeklyTuesday = New System.Windows.Forms.CheckBox
        Me.uiInputWeeklyMonday = New System.Windows.Forms.CheckBox
        Me.uiInputWeeklyInterval = New System.Windows.Forms.NumericUpDown
        Me.uiPanelMonthly = New System.Windows.Forms.GroupBox
        Me.uiLabelMonthlyDays = New System.Windows.Forms.Label
        Me.uiButtonMonthlySelectDays = New System.Windows.Forms.Button
        Me.uiInputMonthlyInterval = New System.Windows.Forms.NumericUpDown
        Me.uiPanelYearly = New System.Windows.Forms.GroupBox
        Me.uiInputYearlyDay = New System.Windows.Forms.NumericUpDown
        Me.uiLabelYearlyDay = New System.Windows.Forms.Label
        Me.uiInputYearlyMonth = New DefaultValueComboBox
        Me.uiPanelMonthlyOn = New System.Windows.Forms.GroupBox
        Me.uiInputMonthlyOnDayOrder = New DefaultValueComboBox
        Me.uiInputMonthlyOnInterval = New System.Windows.Forms.NumericUpDown
        Me.uiInputMonthlyOnWeekday = New DefaultValueComboBox
        Me.uiPanelYearlyOn = New System.Windows.Forms.GroupBox
        Me.uiInputYearlyOnMonth = New DefaultValueComboBox
        Me.uiInputYearlyOnDayOrder = New DefaultValueComboBox
        Me.uiInputYearlyOnWeekday = New DefaultValueComboBox
        Me.uiPanelDaily = New System.Windows.Forms.GroupBox
        Me.uiInputDailyExcludeWeekend = New System.Windows.Forms.CheckBox
        Me.uiInputDailyInterval = New System.Windows.Forms.NumericUpDown
        Me.uiLayoutMain = New System.Windows.Forms.TableLayoutPanel
        Me.uiToolTipBank = New ToolTipExtender(Me.components)
        Dim Label1 As System.Windows.Forms.Label
        Dim Label20 As System.Windows.Forms.Label
        Dim Label19 As System.Windows.Forms.Label
        Dim Label18 As System.Windows.Forms.Label
        Dim Label17 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label15 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label22 As System.Windows.Forms.Label
        Dim Label21 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Label1 = New System.Windows.Forms.Label
        Label20 = New System.Windows.Forms.Label
        Label19 = New System.Windows.Forms.Label
        Label18 = New System.Windows.Forms.Label
        Label17 = New System.Windows.Forms.Label
        Label16 = New System.Windows.Forms.Label
        Label15 = New System.Windows.Forms.Label
        Label14 = New System.Windows.Forms.Label
        Label13 = New System.Windows.Forms.Label
        Label6 = New System.Windows.Forms.Label
        Label5 = New System.Windows.Forms.Label
        Label4 = New System.Windows.Forms.Label
        Label3 = New System.Windows.Forms.Label
        Label2 = New System.Windows.Forms.Label
        Label22 = New System.Windows.Forms.Label
        Label21 = New System.Windows.Forms.Label
        Label7 = New System.Windows.Forms.Label
        Label8 = New System.Windows.Forms.Label
        Me.uiLayoutProperties.SuspendLayout()
        Me.uiLayoutPattern.SuspendLayout()
        Me.uiPanelAfterDone.SuspendLayout()
        CType(Me.uiInputAfterDoneInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPanelHourly.SuspendLayout()
        CType(Me.uiInputHourlyMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiInputHourlyHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPanelWeekly.SuspendLayout()
        CType(Me.uiInputWeeklyInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPanelMonthly.SuspendLayout()
        CType(Me.uiInputMonthlyInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPanelYearly.SuspendLayout()
        CType(Me.uiInputYearlyDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPanelMonthlyOn.SuspendLayout()
        CType(Me.uiInputMonthlyOnInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPanelYearlyOn.SuspendLayout()
        Me.uiPanelDaily.SuspendLayout()
        CType(Me.uiInputDailyInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiLayoutMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Font = New System.Drawing.Font(StringTable.a(34871), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label1.Location = New System.Drawing.Point(15, 32)
        Label1.Name = StringTable.a(114748)
        Label1.Size = New System.Drawing.Size(40, 18)
        Label1.TabIndex = 0
        Label1.Text = StringTable.a(114720)
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiToolTipBank.SetToolTip(Label1, Nothing)
        '
        'Label20
        '
        Label20.AutoSize = True
        Label20.Font = New System.Drawing.Font(StringTable.a(34871), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label20.Location = New System.Drawing.Point(137, 32)
        Label20.Name = StringTable.a(114778)
        Label20.Size = New System.Drawing.Size(216, 18)
        Label20.TabIndex = 9
        Label20.Text = StringTable.a(114767)
        Me.uiToolTipBank.SetToolTip(Label20, Nothing)
        '
        'Label19
        '
        Label19.AutoSize = True
        Label19.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label19.Location = New System.Drawing.Point(240, 21)
        Label19.Name = StringTable.a(114787)
        Label19.Size = New System.Drawing.Size(51, 18)
        Label19.TabIndex = 10
        Label19.Text = StringTable.a(5305)
        Me.uiToolTipBank.SetToolTip(Label19, Nothing)
        '
        'Label18
        '
        Label18.AutoSize = True
        Label18.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label18.Location = New System.Drawing.Point(115, 22)
        Label18.Name = StringTable.a(114836)
        Label18.Size = New System.Drawing.Size(63, 18)
        Label18.TabIndex = 9
        Label18.Text = StringTable.a(114875)
        Me.uiToolTipBank.SetToolTip(Label18, Nothing)
        '
        'Label17
        '
        Label17.AutoSize = True
        Label17.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label17.Location = New System.Drawing.Point(10, 23)
        Label17.Name = StringTable.a(114865)
        Label17.Size = New System.Drawing.Size(41, 18)
        Label17.TabIndex = 6
        Label17.Text = StringTable.a(114852)
        Me.uiToolTipBank.SetToolTip(Label17, Nothing)
        '
        'Label16
        '
        Label16.AutoSize = True
        Label16.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label16.Location = New System.Drawing.Point(10, 23)
        Label16.Name = StringTable.a(114911)
        Label16.Size = New System.Drawing.Size(37, 18)
        Label16.TabIndex = 0
        Label16.Text = StringTable.a(114881)
        Me.uiToolTipBank.SetToolTip(Label16, Nothing)
        '
        'Label15
        '
        Label15.AutoSize = True
        Label15.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label15.Location = New System.Drawing.Point(124, 23)
        Label15.Name = StringTable.a(114936)
        Label15.Size = New System.Drawing.Size(72, 18)
        Label15.TabIndex = 12
        Label15.Text = StringTable.a(114925)
        Me.uiToolTipBank.SetToolTip(Label15, Nothing)
        '
        'Label14
        '
        Label14.AutoSize = True
        Label14.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label14.Location = New System.Drawing.Point(10, 31)
        Label14.Name = StringTable.a(115481)
        Label14.Size = New System.Drawing.Size(37, 18)
        Label14.TabIndex = 36
        Label14.Text = StringTable.a(115463)
        Me.uiToolTipBank.SetToolTip(Label14, Nothing)
        '
        'Label13
        '
        Label13.AutoSize = True
        Label13.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label13.Location = New System.Drawing.Point(120, 31)
        Label13.Name = StringTable.a(115513)
        Label13.Size = New System.Drawing.Size(141, 18)
        Label13.TabIndex = 15
        Label13.Text = StringTable.a(115495)
        Me.uiToolTipBank.SetToolTip(Label13, Nothing)
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label6.Location = New System.Drawing.Point(10, 50)
        Label6.Name = StringTable.a(115535)
        Label6.Size = New System.Drawing.Size(37, 18)
        Label6.TabIndex = 35
        Label6.Text = StringTable.a(115463)
        Me.uiToolTipBank.SetToolTip(Label6, Nothing)
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label5.Location = New System.Drawing.Point(182, 50)
        Label5.Name = StringTable.a(115570)
        Label5.Size = New System.Drawing.Size(45, 18)
        Label5.TabIndex = 28
        Label5.Text = StringTable.a(115554)
        Me.uiToolTipBank.SetToolTip(Label5, Nothing)
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label4.Location = New System.Drawing.Point(10, 50)
        Label4.Name = StringTable.a(115557)
        Label4.Size = New System.Drawing.Size(29, 18)
        Label4.TabIndex = 35
        Label4.Text = StringTable.a(115593)
        Me.uiToolTipBank.SetToolTip(Label4, Nothing)
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label3.Location = New System.Drawing.Point(353, 52)
        Label3.Name = StringTable.a(115597)
        Label3.Size = New System.Drawing.Size(48, 18)
        Label3.TabIndex = 27
        Label3.Text = StringTable.a(115636)
        Me.uiToolTipBank.SetToolTip(Label3, Nothing)
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label2.Location = New System.Drawing.Point(264, 50)
        Label2.Name = StringTable.a(115631)
        Label2.Size = New System.Drawing.Size(38, 18)
        Label2.TabIndex = 25
        Label2.Text = StringTable.a(115665)
        Me.uiToolTipBank.SetToolTip(Label2, Nothing)
        '
        'Label22
        '
        Label22.AutoSize = True
        Label22.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label22.Location = New System.Drawing.Point(10, 50)
        Label22.Name = StringTable.a(115659)
        Label22.Size = New System.Drawing.Size(29, 18)
        Label22.TabIndex = 34
        Label22.Text = StringTable.a(115593)
        Me.uiToolTipBank.SetToolTip(Label22, Nothing)
        '
        'Label21
        '
        Label21.AutoSize = True
        Label21.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label21.Location = New System.Drawing.Point(267, 50)
        Label21.Name = StringTable.a(115710)
        Label21.Size = New System.Drawing.Size(19, 18)
        Label21.TabIndex = 32
        Label21.Text = StringTable.a(115692)
        Me.uiToolTipBank.SetToolTip(Label21, Nothing)
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.Font = New System.Drawing.Font(StringTable.a(34871), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label7.Location = New System.Drawing.Point(15, 32)
        Label7.Name = StringTable.a(115683)
        Label7.Size = New System.Drawing.Size(40, 18)
        Label7.TabIndex = 0
        Label7.Text = StringTable.a(115463)
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiToolTipBank.SetToolTip(Label7, Nothing)
        '
        'Label8
        '
        Label8.AutoSize = True
        Label8.Font = New System.Drawing.Font(StringTable.a(34871), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Label8.Location = New System.Drawing.Point(137, 32)
        Label8.Name = StringTable.a(115211)
        Label8.Size = New System.Drawing.Size(34, 18)
        Label8.TabIndex = 9
        Label8.Text = StringTable.a(115248)
        Me.uiToolTipBank.SetToolTip(Label8, Nothing)
        '
        'uiLabelAction
        '
        Me.uiLabelAction.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiLabelAction.AutoSize = True
        Me.uiLabelAction.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelAction.Location = New System.Drawing.Point(0, 4)
        Me.uiLabelAction.Margin = New System.Windows.Forms.Padding(0, 0, 3, 7)
        Me.uiLabelAction.Name = StringTable.a(115253)
        Me.uiLabelAction.Size = New System.Drawing.Size(61, 18)
        Me.uiLabelAction.TabIndex = 0
        Me.uiLabelAction.Text = StringTable.a(115239)
        Me.uiLabelAction.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiToolTipBank.SetToolTip(Me.uiLabelAction, Nothing)
        '
        'uiInputEmailToAssignee
        '
        Me.uiInputEmailToAssignee.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputEmailToAssignee.AutoSize = True
        Me.uiInputEmailToAssignee.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputEmailToAssignee.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiInputEmailToAssignee.Location = New System.Drawing.Point(375, 3)
        Me.uiInputEmailToAssignee.Margin = New System.Windows.Forms.Padding(5, 3, 0, 7)
        Me.uiInputEmailToAssignee.Name = StringTable.a(115283)
        Me.uiInputEmailToAssignee.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.uiInputEmailToAssignee.Size = New System.Drawing.Size(106, 22)
        Me.uiInputEmailToAssignee.TabIndex = 3
        Me.uiInputEmailToAssignee.Tag = ""
        Me.uiInputEmailToAssignee.Text = StringTable.a(115322)
        Me.uiToolTipBank.SetToolTip(Me.uiInputEmailToAssignee, resources.GetString(StringTable.a(115317)))
        Me.uiInputEmailToAssignee.UseVisualStyleBackColor = True
        '
        'uiLabelPreview
        '
        Me.uiLabelPreview.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiLabelPreview.AutoSize = True
        Me.uiLabelPreview.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelPreview.Location = New System.Drawing.Point(370, 71)
        Me.uiLabelPreview.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLabelPreview.Name = StringTable.a(115348)
        Me.uiLabelPreview.Size = New System.Drawing.Size(50, 18)
        Me.uiLabelPreview.TabIndex = 16
        Me.uiLabelPreview.TabStop = True
        Me.uiLabelPreview.Text = StringTable.a(115335)
        Me.uiToolTipBank.SetToolTip(Me.uiLabelPreview, StringTable.a(115391))
        '
        'uiLabelEndDatePreview
        '
        Me.uiLabelEndDatePreview.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiLabelEndDatePreview.AutoSize = True
        Me.uiLayoutProperties.SetColumnSpan(Me.uiLabelEndDatePreview, 2)
        Me.uiLabelEndDatePreview.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelEndDatePreview.ForeColor = System.Drawing.SystemColors.Highlight
        Me.uiLabelEndDatePreview.Location = New System.Drawing.Point(246, 71)
        Me.uiLabelEndDatePreview.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLabelEndDatePreview.Name = StringTable.a(115401)
        Me.uiLabelEndDatePreview.Size = New System.Drawing.Size(68, 18)
        Me.uiLabelEndDatePreview.TabIndex = 15
        Me.uiLabelEndDatePreview.Text = StringTable.a(80561)
        Me.uiLabelEndDatePreview.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiToolTipBank.SetToolTip(Me.uiLabelEndDatePreview, Nothing)
        '
        'uiLabelStartDatePreview
        '
        Me.uiLabelStartDatePreview.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiLabelStartDatePreview.AutoSize = True
        Me.uiLayoutProperties.SetColumnSpan(Me.uiLabelStartDatePreview, 2)
        Me.uiLabelStartDatePreview.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelStartDatePreview.ForeColor = System.Drawing.SystemColors.Highlight
        Me.uiLabelStartDatePreview.Location = New System.Drawing.Point(246, 37)
        Me.uiLabelStartDatePreview.Margin = New System.Windows.Forms.Padding(0, 0, 0, 7)
        Me.uiLabelStartDatePreview.Name = StringTable.a(115443)
        Me.uiLabelStartDatePreview.Size = New System.Drawing.Size(68, 18)
        Me.uiLabelStartDatePreview.TabIndex = 7
        Me.uiLabelStartDatePreview.Text = StringTable.a(80561)
        Me.uiLabelStartDatePreview.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiToolTipBank.SetToolTip(Me.uiLabelStartDatePreview, Nothing)
        '
        'uiInputAction
        '
        Me.uiInputAction.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiLayoutProperties.SetColumnSpan(Me.uiInputAction, 3)
        Me.uiInputAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiInputAction.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputAction.FormattingEnabled = True
        Me.uiInputAction.Items.AddRange(New Object() {StringTable.a(115995), StringTable.a(115990), StringTable.a(116031), StringTable.a(116021), StringTable.a(116061)})
        Me.uiInputAction.Location = New System.Drawing.Point(88, 0)
        Me.uiInputAction.Margin = New System.Windows.Forms.Padding(0, 0, 3, 7)
        Me.uiInputAction.Name = StringTable.a(116044)
        Me.uiInputAction.Size = New System.Drawing.Size(195, 26)
        Me.uiInputAction.TabIndex = 1
        Me.uiToolTipBank.SetToolTip(Me.uiInputAction, Nothing)
        '
        'uiInputEndDateEnabled
        '
        Me.uiInputEndDateEnabled.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputEndDateEnabled.AutoSize = True
        Me.uiInputEndDateEnabled.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputEndDateEnabled.Location = New System.Drawing.Point(0, 69)
        Me.uiInputEndDateEnabled.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.uiInputEndDateEnabled.Name = StringTable.a(116094)
        Me.uiInputEndDateEnabled.Size = New System.Drawing.Size(85, 22)
        Me.uiInputEndDateEnabled.TabIndex = 12
        Me.uiInputEndDateEnabled.Text = StringTable.a(116064)
        Me.uiToolTipBank.SetToolTip(Me.uiInputEndDateEnabled, StringTable.a(116124))
        Me.uiInputEndDateEnabled.UseVisualStyleBackColor = True
        '
        'uiButtonEndDate
        '
        Me.uiButtonEndDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiButtonEndDate.Font = New System.Drawing.Font(StringTable.a(34871), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiButtonEndDate.Image = My.Resources.Resources.Date_Preset_16
        Me.uiButtonEndDate.Location = New System.Drawing.Point(210, 67)
        Me.uiButtonEndDate.Margin = New System.Windows.Forms.Padding(0, 0, 7, 0)
        Me.uiButtonEndDate.Name = StringTable.a(116178)
        Me.uiButtonEndDate.Size = New System.Drawing.Size(29, 27)
        Me.uiButtonEndDate.TabIndex = 14
        Me.uiToolTipBank.SetToolTip(Me.uiButtonEndDate, StringTable.a(116162))
        Me.uiButtonEndDate.UseVisualStyleBackColor = True
        '
        'uiInputEndDate
        '
        Me.uiInputEndDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputEndDate.CalendarFont = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputEndDate.CustomFormat = ""
        Me.uiInputEndDate.Font = New System.Drawing.Font(StringTable.a(34871), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uiInputEndDate.Location = New System.Drawing.Point(88, 69)
        Me.uiInputEndDate.Margin = New System.Windows.Forms.Padding(0, 0, 7, 0)
        Me.uiInputEndDate.Name = StringTable.a(116209)
        Me.uiInputEndDate.Size = New System.Drawing.Size(115, 23)
        Me.uiInputEndDate.TabIndex = 13
        Me.uiToolTipBank.SetToolTip(Me.uiInputEndDate, Nothing)
        '
        'uiLabelStartDate
        '
        Me.uiLabelStartDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiLabelStartDate.AutoSize = True
        Me.uiLabelStartDate.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelStartDate.Location = New System.Drawing.Point(0, 37)
        Me.uiLabelStartDate.Margin = New System.Windows.Forms.Padding(0, 0, 3, 7)
        Me.uiLabelStartDate.Name = StringTable.a(116192)
        Me.uiLabelStartDate.Size = New System.Drawing.Size(73, 18)
        Me.uiLabelStartDate.TabIndex = 4
        Me.uiLabelStartDate.Text = StringTable.a(115729)
        Me.uiLabelStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiToolTipBank.SetToolTip(Me.uiLabelStartDate, Nothing)
        '
        'uiButtonStartDate
        '
        Me.uiButtonStartDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiButtonStartDate.Font = New System.Drawing.Font(StringTable.a(34871), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiButtonStartDate.Image = My.Resources.Resources.Date_Preset_16
        Me.uiButtonStartDate.Location = New System.Drawing.Point(210, 33)
        Me.uiButtonStartDate.Margin = New System.Windows.Forms.Padding(0, 0, 7, 7)
        Me.uiButtonStartDate.Name = StringTable.a(115715)
        Me.uiButtonStartDate.Size = New System.Drawing.Size(29, 27)
        Me.uiButtonStartDate.TabIndex = 6
        Me.uiToolTipBank.SetToolTip(Me.uiButtonStartDate, StringTable.a(116162))
        Me.uiButtonStartDate.UseVisualStyleBackColor = True
        '
        'uiInputStartDate
        '
        Me.uiInputStartDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputStartDate.CalendarFont = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputStartDate.CustomFormat = ""
        Me.uiInputStartDate.Font = New System.Drawing.Font(StringTable.a(34871), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uiInputStartDate.Location = New System.Drawing.Point(88, 35)
        Me.uiInputStartDate.Margin = New System.Windows.Forms.Padding(0, 0, 7, 7)
        Me.uiInputStartDate.Name = StringTable.a(115761)
        Me.uiInputStartDate.Size = New System.Drawing.Size(115, 23)
        Me.uiInputStartDate.TabIndex = 5
        Me.uiToolTipBank.SetToolTip(Me.uiInputStartDate, Nothing)
        '
        'uiInputEmail
        '
        Me.uiInputEmail.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputEmail.AutoSize = True
        Me.uiInputEmail.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInputEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiInputEmail.Location = New System.Drawing.Point(291, 3)
        Me.uiInputEmail.Margin = New System.Windows.Forms.Padding(5, 3, 3, 7)
        Me.uiInputEmail.Name = StringTable.a(115750)
        Me.uiInputEmail.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.uiInputEmail.Size = New System.Drawing.Size(76, 22)
        Me.uiInputEmail.TabIndex = 2
        Me.uiInputEmail.Tag = ""
        Me.uiInputEmail.Text = StringTable.a(115795)
        Me.uiToolTipBank.SetToolTip(Me.uiInputEmail, StringTable.a(115784))
        Me.uiInputEmail.UseVisualStyleBackColor = True
        '
        'uiLayoutProperties
        '
        Me.uiLayoutProperties.AutoSize = True
        Me.uiLayoutProperties.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayoutProperties.ColumnCount = 6
        Me.uiLayoutMain.SetColumnSpan(Me.uiLayoutProperties, 2)
        Me.uiLayoutProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.uiLayoutProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.uiLayoutProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.uiLayoutProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.uiLayoutProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.uiLayoutProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayoutProperties.Controls.Add(Me.uiLabelAction, 0, 0)
        Me.uiLayoutProperties.Controls.Add(Me.uiLabelPreview, 5, 4)
        Me.uiLayoutProperties.Controls.Add(Me.uiInputEmailToAssignee, 5, 0)
        Me.uiLayoutProperties.Controls.Add(Me.uiLabelStartDate, 0, 1)
        Me.uiLayoutProperties.Controls.Add(Me.uiInputEndDateEnabled, 0, 4)
        Me.uiLayoutProperties.Controls.Add(Me.uiInputEmail, 4, 0)
        Me.uiLayoutProperties.Controls.Add(Me.uiInputAction, 1, 0)
        Me.uiLayoutProperties.Controls.Add(Me.uiLabelEndDatePreview, 3, 4)
        Me.uiLayoutProperties.Controls.Add(Me.uiInputStartDate, 1, 1)
        Me.uiLayoutProperties.Controls.Add(Me.uiLabelStartDatePreview, 3, 1)
        Me.uiLayoutProperties.Controls.Add(Me.uiInputEndDate, 1, 4)
        Me.uiLayoutProperties.Controls.Add(Me.uiButtonEndDate, 2, 4)
        Me.uiLayoutProperties.Controls.Add(Me.uiButtonStartDate, 2, 1)
        Me.uiLayoutProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiLayoutProperties.Location = New System.Drawing.Point(0, 973)
        Me.uiLayoutProperties.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayoutProperties.Name = StringTable.a(115917)
        Me.uiLayoutProperties.RowCount = 5
        Me.uiLayoutProperties.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutProperties.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutProperties.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutProperties.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutProperties.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutProperties.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.uiLayoutProperties.Size = New System.Drawing.Size(481, 94)
        Me.uiLayoutProperties.TabIndex = 10
        Me.uiToolTipBank.SetToolTip(Me.uiLayoutProperties, Nothing)
        Me.uiLayoutProperties.Visible = False
        '
        'uiInputPattern
        '
        Me.uiInputPattern.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputPattern.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiInputPattern.Font = New System.Drawing.Font(StringTable.a(34871), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputPattern.Location = New System.Drawing.Point(0, 0)
        Me.uiInputPattern.Margin = New System.Windows.Forms.Padding(0, 0, 3, 11)
        Me.uiInputPattern.Name = StringTable.a(115952)
        Me.uiInputPattern.Size = New System.Drawing.Size(280, 26)
        Me.uiInputPattern.TabIndex = 0
        Me.uiToolTipBank.SetToolTip(Me.uiInputPattern, Nothing)
        '
        'uiLabelTime
        '
        Me.uiLabelTime.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.uiLabelTime.AutoSize = True
        Me.uiLabelTime.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelTime.Location = New System.Drawing.Point(295, 4)
        Me.uiLabelTime.Margin = New System.Windows.Forms.Padding(12, 0, 0, 10)
        Me.uiLabelTime.Name = StringTable.a(115939)
        Me.uiLabelTime.Size = New System.Drawing.Size(19, 18)
        Me.uiLabelTime.TabIndex = 100
        Me.uiLabelTime.Text = StringTable.a(116511)
        Me.uiLabelTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uiToolTipBank.SetToolTip(Me.uiLabelTime, Nothing)
        '
        'uiButtonTime
        '
        Me.uiButtonTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiButtonTime.Font = New System.Drawing.Font(StringTable.a(34871), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiButtonTime.Image = My.Resources.Resources.Time_Preset_16
        Me.uiButtonTime.Location = New System.Drawing.Point(425, 0)
        Me.uiButtonTime.Margin = New System.Windows.Forms.Padding(3, 0, 0, 10)
        Me.uiButtonTime.Name = StringTable.a(116498)
        Me.uiButtonTime.Size = New System.Drawing.Size(30, 27)
        Me.uiButtonTime.TabIndex = 1
        Me.uiToolTipBank.SetToolTip(Me.uiButtonTime, StringTable.a(116495))
        Me.uiButtonTime.UseVisualStyleBackColor = True
        '
        'uiInputTime
        '
        Me.uiInputTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uiInputTime.CalendarFont = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputTime.CustomFormat = StringTable.a(24599)
        Me.uiInputTime.Font = New System.Drawing.Font(StringTable.a(34871), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.uiInputTime.Location = New System.Drawing.Point(317, 0)
        Me.uiInputTime.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.uiInputTime.Name = StringTable.a(80484)
        Me.uiInputTime.ShowUpDown = True
        Me.uiInputTime.Size = New System.Drawing.Size(102, 26)
        Me.uiInputTime.TabIndex = 1
        Me.uiToolTipBank.SetToolTip(Me.uiInputTime, Nothing)
        Me.uiInputTime.Value = New Date(2009, 11, 23, 12, 0, 0, 0)
        '
        'uiLayoutPattern
        '
        Me.uiLayoutPattern.AutoSize = True
        Me.uiLayoutPattern.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayoutPattern.ColumnCount = 4
        Me.uiLayoutPattern.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.uiLayoutPattern.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.uiLayoutPattern.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.uiLayoutPattern.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayoutPattern.Controls.Add(Me.uiInputPattern, 0, 0)
        Me.uiLayoutPattern.Controls.Add(Me.uiLabelTime, 1, 0)
        Me.uiLayoutPattern.Controls.Add(Me.uiInputTime, 2, 0)
        Me.uiLayoutPattern.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiLayoutPattern.Location = New System.Drawing.Point(0, 0)
        Me.uiLayoutPattern.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayoutPattern.Name = StringTable.a(116530)
        Me.uiLayoutPattern.RowCount = 1
        Me.uiLayoutPattern.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutPattern.Size = New System.Drawing.Size(422, 37)
        Me.uiLayoutPattern.TabIndex = 0
        Me.uiToolTipBank.SetToolTip(Me.uiLayoutPattern, Nothing)
        '
        'uiPanelAfterDone
        '
        Me.uiPanelAfterDone.Controls.Add(Me.uiInputAfterDoneExcludeWeekend)
        Me.uiPanelAfterDone.Controls.Add(Label1)
        Me.uiPanelAfterDone.Controls.Add(Me.uiInputAfterDoneInterval)
        Me.uiPanelAfterDone.Controls.Add(Label20)
        Me.uiPanelAfterDone.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiPanelAfterDone.Location = New System.Drawing.Point(0, 856)
        Me.uiPanelAfterDone.Margin = New System.Windows.Forms.Padding(0, 0, 0, 7)
        Me.uiPanelAfterDone.Name = StringTable.a(116514)
        Me.uiPanelAfterDone.Size = New System.Drawing.Size(421, 110)
        Me.uiPanelAfterDone.TabIndex = 9
        Me.uiPanelAfterDone.TabStop = False
        Me.uiPanelAfterDone.Text = StringTable.a(116563)
        Me.uiToolTipBank.SetToolTip(Me.uiPanelAfterDone, Nothing)
        Me.uiPanelAfterDone.Visible = False
        '
        'uiInputAfterDoneExcludeWeekend
        '
        Me.uiInputAfterDoneExcludeWeekend.AutoSize = True
        Me.uiInputAfterDoneExcludeWeekend.Location = New System.Drawing.Point(19, 67)
        Me.uiInputAfterDoneExcludeWeekend.Name = StringTable.a(116605)
        Me.uiInputAfterDoneExcludeWeekend.Size = New System.Drawing.Size(178, 22)
        Me.uiInputAfterDoneExcludeWeekend.TabIndex = 1
        Me.uiInputAfterDoneExcludeWeekend.Text = StringTable.a(116636)
        Me.uiToolTipBank.SetToolTip(Me.uiInputAfterDoneExcludeWeekend, Nothing)
        Me.uiInputAfterDoneExcludeWeekend.UseVisualStyleBackColor = True
        '
        'uiInputAfterDoneInterval
        '
        Me.uiInputAfterDoneInterval.Font = New System.Drawing.Font(StringTable.a(34871), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputAfterDoneInterval.Location = New System.Drawing.Point(67, 28)
        Me.uiInputAfterDoneInterval.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.uiInputAfterDoneInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.uiInputAfterDoneInterval.Name = StringTable.a(116667)
        Me.uiInputAfterDoneInterval.Size = New System.Drawing.Size(64, 25)
        Me.uiInputAfterDoneInterval.TabIndex = 0
        Me.uiToolTipBank.SetToolTip(Me.uiInputAfterDoneInterval, Nothing)
        Me.uiInputAfterDoneInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'uiPanelHourly
        '
        Me.uiPanelHourly.Controls.Add(Me.uiInputHourlyFromNowAndNextProgramStart)
        Me.uiPanelHourly.Controls.Add(Me.uiInputHourlyOnlyWhenRunning)
        Me.uiPanelHourly.Controls.Add(Me.uiInputHourlyDontOnWeekends)
        Me.uiPanelHourly.Controls.Add(Label19)
        Me.uiPanelHourly.Controls.Add(Me.uiInputHourlyMinutes)
        Me.uiPanelHourly.Controls.Add(Label18)
        Me.uiPanelHourly.Controls.Add(Me.uiInputHourlyHours)
        Me.uiPanelHourly.Controls.Add(Label17)
        Me.uiPanelHourly.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiPanelHourly.Location = New System.Drawing.Point(0, 37)
        Me.uiPanelHourly.Margin = New System.Windows.Forms.Padding(0, 0, 0, 7)
        Me.uiPanelHourly.Name = StringTable.a(116640)
        Me.uiPanelHourly.Size = New System.Drawing.Size(421, 110)
        Me.uiPanelHourly.TabIndex = 2
        Me.uiPanelHourly.TabStop = False
        Me.uiPanelHourly.Text = StringTable.a(116690)
        Me.uiToolTipBank.SetToolTip(Me.uiPanelHourly, Nothing)
        Me.uiPanelHourly.Visible = False
        '
        'uiInputHourlyFromNowAndNextProgramStart
        '
        Me.uiInputHourlyFromNowAndNextProgramStart.AutoSize = True
        Me.uiInputHourlyFromNowAndNextProgramStart.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputHourlyFromNowAndNextProgramStart.Location = New System.Drawing.Point(10, 49)
        Me.uiInputHourlyFromNowAndNextProgramStart.Name = StringTable.a(116685)
        Me.uiInputHourlyFromNowAndNextProgramStart.Size = New System.Drawing.Size(330, 22)
        Me.uiInputHourlyFromNowAndNextProgramStart.TabIndex = 2
        Me.uiInputHourlyFromNowAndNextProgramStart.Text = StringTable.a(116709)
        Me.uiToolTipBank.SetToolTip(Me.uiInputHourlyFromNowAndNextProgramStart, Nothing)
        Me.uiInputHourlyFromNowAndNextProgramStart.UseVisualStyleBackColor = True
        '
        'uiInputHourlyOnlyWhenRunning
        '
        Me.uiInputHourlyOnlyWhenRunning.AutoSize = True
        Me.uiInputHourlyOnlyWhenRunning.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputHourlyOnlyWhenRunning.Location = New System.Drawing.Point(182, 78)
        Me.uiInputHourlyOnlyWhenRunning.Name = StringTable.a(116265)
        Me.uiInputHourlyOnlyWhenRunning.Size = New System.Drawing.Size(224, 22)
        Me.uiInputHourlyOnlyWhenRunning.TabIndex = 4
        Me.uiInputHourlyOnlyWhenRunning.Text = StringTable.a(116298)
        Me.uiToolTipBank.SetToolTip(Me.uiInputHourlyOnlyWhenRunning, Nothing)
        Me.uiInputHourlyOnlyWhenRunning.UseVisualStyleBackColor = True
        '
        'uiInputHourlyDontOnWeekends
        '
        Me.uiInputHourlyDontOnWeekends.AutoSize = True
        Me.uiInputHourlyDontOnWeekends.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputHourlyDontOnWeekends.Location = New System.Drawing.Point(10, 78)
        Me.uiInputHourlyDontOnWeekends.Name = StringTable.a(116329)
        Me.uiInputHourlyDontOnWeekends.Size = New System.Drawing.Size(167, 22)
        Me.uiInputHourlyDontOnWeekends.TabIndex = 3
        Me.uiInputHourlyDontOnWeekends.Text = StringTable.a(116373)
        Me.uiToolTipBank.SetToolTip(Me.uiInputHourlyDontOnWeekends, Nothing)
        Me.uiInputHourlyDontOnWeekends.UseVisualStyleBackColor = True
        '
        'uiInputHourlyMinutes
        '
        Me.uiInputHourlyMinutes.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputHourlyMinutes.Location = New System.Drawing.Point(177, 19)
        Me.uiInputHourlyMinutes.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.uiInputHourlyMinutes.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.uiInputHourlyMinutes.Name = StringTable.a(116413)
        Me.uiInputHourlyMinutes.Size = New System.Drawing.Size(59, 21)
        Me.uiInputHourlyMinutes.TabIndex = 1
        Me.uiToolTipBank.SetToolTip(Me.uiInputHourlyMinutes, Nothing)
        '
        'uiInputHourlyHours
        '
        Me.uiInputHourlyHours.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputHourlyHours.Location = New System.Drawing.Point(53, 19)
        Me.uiInputHourlyHours.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.uiInputHourlyHours.Name = StringTable.a(116390)
        Me.uiInputHourlyHours.Size = New System.Drawing.Size(59, 21)
        Me.uiInputHourlyHours.TabIndex = 0
        Me.uiToolTipBank.SetToolTip(Me.uiInputHourlyHours, Nothing)
        Me.uiInputHourlyHours.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'uiPanelWeekly
        '
        Me.uiPanelWeekly.Controls.Add(Label16)
        Me.uiPanelWeekly.Controls.Add(Me.uiInputWeeklySunday)
        Me.uiPanelWeekly.Controls.Add(Me.uiInputWeeklySaturday)
        Me.uiPanelWeekly.Controls.Add(Me.uiInputWeeklyFriday)
        Me.uiPanelWeekly.Controls.Add(Me.uiInputWeeklyThursday)
        Me.uiPanelWeekly.Controls.Add(Me.uiInputWeeklyWednesday)
        Me.uiPanelWeekly.Controls.Add(Me.uiInputWeeklyTuesday)
        Me.uiPanelWeekly.Controls.Add(Me.uiInputWeeklyMonday)
        Me.uiPanelWeekly.Controls.Add(Me.uiInputWeeklyInterval)
        Me.uiPanelWeekly.Controls.Add(Label15)
        Me.uiPanelWeekly.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiPanelWeekly.Location = New System.Drawing.Point(0, 271)
        Me.uiPanelWeekly.Margin = New System.Windows.Forms.Padding(0, 0, 0, 7)
        Me.uiPanelWeekly.Name = StringTable.a(116437)
        Me.uiPanelWeekly.Size = New System.Drawing.Size(421, 110)
        Me.uiPanelWeekly.TabIndex = 4
        Me.uiPanelWeekly.TabStop = False
        Me.uiPanelWeekly.Text = StringTable.a(116423)
        Me.uiToolTipBank.SetToolTip(Me.uiPanelWeekly, Nothing)
        Me.uiPanelWeekly.Visible = False
        '
        'uiInputWeeklySunday
        '
        Me.uiInputWeeklySunday.AutoSize = True
        Me.uiInputWeeklySunday.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputWeeklySunday.Location = New System.Drawing.Point(191, 80)
        Me.uiInputWeeklySunday.Name = StringTable.a(116470)
        Me.uiInputWeeklySunday.Size = New System.Drawing.Size(66, 22)
        Me.uiInputWeeklySunday.TabIndex = 7
        Me.uiInputWeeklySunday.Text = StringTable.a(117018)
        Me.uiToolTipBank.SetToolTip(Me.uiInputWeeklySunday, Nothing)
        Me.uiInputWeeklySunday.UseVisualStyleBackColor = True
        '
        'uiInputWeeklySaturday
        '
        Me.uiInputWeeklySaturday.AutoSize = True
        Me.uiInputWeeklySaturday.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputWeeklySaturday.Location = New System.Drawing.Point(106, 80)
        Me.uiInputWeeklySaturday.Name = StringTable.a(117021)
        Me.uiInputWeeklySaturday.Size = New System.Drawing.Size(75, 22)
        Me.uiInputWeeklySaturday.TabIndex = 6
        Me.uiInputWeeklySaturday.Text = StringTable.a(116999)
        Me.uiToolTipBank.SetToolTip(Me.uiInputWeeklySaturday, Nothing)
        Me.uiInputWeeklySaturday.UseVisualStyleBackColor = True
        '
        'uiInputWeeklyFriday
        '
        Me.uiInputWeeklyFriday.AutoSize = True
        Me.uiInputWeeklyFriday.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputWeeklyFriday.Location = New System.Drawing.Point(28, 80)
        Me.uiInputWeeklyFriday.Name = StringTable.a(117052)
        Me.uiInputWeeklyFriday.Size = New System.Drawing.Size(60, 22)
        Me.uiInputWeeklyFriday.TabIndex = 5
        Me.uiInputWeeklyFriday.Text = StringTable.a(117024)
        Me.uiToolTipBank.SetToolTip(Me.uiInputWeeklyFriday, Nothing)
        Me.uiInputWeeklyFriday.UseVisualStyleBackColor = True
        '
        'uiInputWeeklyThursday
        '
        Me.uiInputWeeklyThursday.AutoSize = True
        Me.uiInputWeeklyThursday.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputWeeklyThursday.Location = New System.Drawing.Point(291, 51)
        Me.uiInputWeeklyThursday.Name = StringTable.a(117083)
        Me.uiInputWeeklyThursday.Size = New System.Drawing.Size(77, 22)
        Me.uiInputWeeklyThursday.TabIndex = 4
        Me.uiInputWeeklyThursday.Text = StringTable.a(117069)
        Me.uiToolTipBank.SetToolTip(Me.uiInputWeeklyThursday, Nothing)
        Me.uiInputWeeklyThursday.UseVisualStyleBackColor = True
        '
        'uiInputWeeklyWednesday
        '
        Me.uiInputWeeklyWednesday.AutoSize = True
        Me.uiInputWeeklyWednesday.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputWeeklyWednesday.Location = New System.Drawing.Point(191, 51)
        Me.uiInputWeeklyWednesday.Name = StringTable.a(117114)
        Me.uiInputWeeklyWednesday.Size = New System.Drawing.Size(88, 22)
        Me.uiInputWeeklyWednesday.TabIndex = 3
        Me.uiInputWeeklyWednesday.Text = StringTable.a(117101)
        Me.uiToolTipBank.SetToolTip(Me.uiInputWeeklyWednesday, Nothing)
        Me.uiInputWeeklyWednesday.UseVisualStyleBackColor = True
        '
        'uiInputWeeklyTuesday
        '
        Me.uiInputWeeklyTuesday.AutoSize = True
        Me.uiInputWeeklyTuesday.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputWeeklyTuesday.Location = New System.Drawing.Point(106, 51)
        Me.uiInputWeeklyTuesday.Name = StringTable.a(117147)
        Me.uiInputWeeklyTuesday.Size = New System.Drawing.Size(70, 22)
        Me.uiInputWeeklyTuesday.TabIndex = 2
        Me.uiInputWeeklyTuesday.Text = StringTable.a(117132)
        Me.uiToolTipBank.SetToolTip(Me.uiInputWeeklyTuesday, Nothing)
        Me.uiInputWeeklyTuesday.UseVisualStyleBackColor = True
        '
        'uiInputWeeklyMonday
        '
        Me.uiInputWeeklyMonday.AutoSize = True
        Me.uiInputWeeklyMonday.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputWeeklyMonday.Location = New System.Drawing.Point(28, 51)
        Me.uiInputWeeklyMonday.Name = StringTable.a(117124)
        Me.uiInputWeeklyMonday.Size = New System.Drawing.Size(70, 22)
        Me.uiInputWeeklyMonday.TabIndex = 1
        Me.uiInputWeeklyMonday.Text = StringTable.a(117160)
        Me.uiToolTipBank.SetToolTip(Me.uiInputWeeklyMonday, Nothing)
        Me.uiInputWeeklyMonday.UseVisualStyleBackColor = True
        '
        'uiInputWeeklyInterval
        '
        Me.uiInputWeeklyInterval.Font = New System.Drawing.Font(StringTable.a(34871), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputWeeklyInterval.Location = New System.Drawing.Point(56, 20)
        Me.uiInputWeeklyInterval.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.uiInputWeeklyInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.uiInputWeeklyInterval.Name = StringTable.a(117155)
        Me.uiInputWeeklyInterval.Size = New System.Drawing.Size(62, 25)
        Me.uiInputWeeklyInterval.TabIndex = 0
        Me.uiToolTipBank.SetToolTip(Me.uiInputWeeklyInterval, Nothing)
        Me.uiInputWeeklyInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'uiPanelMonthly
        '
        Me.uiPanelMonthly.Controls.Add(Me.uiLabelMonthlyDays)
        Me.uiPanelMonthly.Controls.Add(Me.uiButtonMonthlySelectDays)
        Me.uiPanelMonthly.Controls.Add(Label14)
        Me.uiPanelMonthly.Controls.Add(Me.uiInputMonthlyInterval)
        Me.uiPanelMonthly.Controls.Add(Label13)
        Me.uiPanelMonthly.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiPanelMonthly.Location = New System.Drawing.Point(0, 388)
        Me.uiPanelMonthly.Margin = New System.Windows.Forms.Padding(0, 0, 0, 7)
        Me.uiPanelMonthly.Name = StringTable.a(117205)
        Me.uiPanelMonthly.Size = New System.Drawing.Size(421, 110)
        Me.uiPanelMonthly.TabIndex = 5
        Me.uiPanelMonthly.TabStop = False
        Me.uiPanelMonthly.Text = StringTable.a(117188)
        Me.uiToolTipBank.SetToolTip(Me.uiPanelMonthly, Nothing)
        Me.uiPanelMonthly.Visible = False
        '
        'uiLabelMonthlyDays
        '
        Me.uiLabelMonthlyDays.AutoEllipsis = True
        Me.uiLabelMonthlyDays.Font = New System.Drawing.Font(StringTable.a(34871), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelMonthlyDays.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uiLabelMonthlyDays.Location = New System.Drawing.Point(149, 64)
        Me.uiLabelMonthlyDays.Name = StringTable.a(117236)
        Me.uiLabelMonthlyDays.Size = New System.Drawing.Size(264, 40)
        Me.uiLabelMonthlyDays.TabIndex = 49
        Me.uiLabelMonthlyDays.Text = StringTable.a(116763)
        Me.uiToolTipBank.SetToolTip(Me.uiLabelMonthlyDays, Nothing)
        '
        'uiButtonMonthlySelectDays
        '
        Me.uiButtonMonthlySelectDays.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiButtonMonthlySelectDays.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiButtonMonthlySelectDays.Location = New System.Drawing.Point(55, 60)
        Me.uiButtonMonthlySelectDays.Name = StringTable.a(116750)
        Me.uiButtonMonthlySelectDays.Size = New System.Drawing.Size(87, 27)
        Me.uiButtonMonthlySelectDays.TabIndex = 1
        Me.uiButtonMonthlySelectDays.Text = StringTable.a(116788)
        Me.uiToolTipBank.SetToolTip(Me.uiButtonMonthlySelectDays, StringTable.a(116771))
        Me.uiButtonMonthlySelectDays.UseVisualStyleBackColor = True
        '
        'uiInputMonthlyInterval
        '
        Me.uiInputMonthlyInterval.Font = New System.Drawing.Font(StringTable.a(34871), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputMonthlyInterval.Location = New System.Drawing.Point(55, 27)
        Me.uiInputMonthlyInterval.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.uiInputMonthlyInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.uiInputMonthlyInterval.Name = StringTable.a(116854)
        Me.uiInputMonthlyInterval.Size = New System.Drawing.Size(59, 25)
        Me.uiInputMonthlyInterval.TabIndex = 0
        Me.uiToolTipBank.SetToolTip(Me.uiInputMonthlyInterval, Nothing)
        Me.uiInputMonthlyInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'uiPanelYearly
        '
        Me.uiPanelYearly.Controls.Add(Me.uiInputYearlyDay)
        Me.uiPanelYearly.Controls.Add(Label6)
        Me.uiPanelYearly.Controls.Add(Me.uiLabelYearlyDay)
        Me.uiPanelYearly.Controls.Add(Label5)
        Me.uiPanelYearly.Controls.Add(Me.uiInputYearlyMonth)
        Me.uiPanelYearly.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiPanelYearly.Location = New System.Drawing.Point(0, 622)
        Me.uiPanelYearly.Margin = New System.Windows.Forms.Padding(0, 0, 0, 7)
        Me.uiPanelYearly.Name = StringTable.a(116889)
        Me.uiPanelYearly.Size = New System.Drawing.Size(421, 110)
        Me.uiPanelYearly.TabIndex = 7
        Me.uiPanelYearly.TabStop = False
        Me.uiPanelYearly.Text = StringTable.a(116875)
        Me.uiToolTipBank.SetToolTip(Me.uiPanelYearly, Nothing)
        Me.uiPanelYearly.Visible = False
        '
        'uiInputYearlyDay
        '
        Me.uiInputYearlyDay.Font = New System.Drawing.Font(StringTable.a(34871), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputYearlyDay.Location = New System.Drawing.Point(233, 46)
        Me.uiInputYearlyDay.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.uiInputYearlyDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.uiInputYearlyDay.Name = StringTable.a(116922)
        Me.uiInputYearlyDay.Size = New System.Drawing.Size(54, 25)
        Me.uiInputYearlyDay.TabIndex = 1
        Me.uiToolTipBank.SetToolTip(Me.uiInputYearlyDay, Nothing)
        Me.uiInputYearlyDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'uiLabelYearlyDay
        '
        Me.uiLabelYearlyDay.AutoSize = True
        Me.uiLabelYearlyDay.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiLabelYearlyDay.Location = New System.Drawing.Point(289, 50)
        Me.uiLabelYearlyDay.Name = StringTable.a(116907)
        Me.uiLabelYearlyDay.Size = New System.Drawing.Size(41, 18)
        Me.uiLabelYearlyDay.TabIndex = 29
        Me.uiLabelYearlyDay.Text = StringTable.a(116952)
        Me.uiToolTipBank.SetToolTip(Me.uiLabelYearlyDay, Nothing)
        '
        'uiInputYearlyMonth
        '
        Me.uiInputYearlyMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiInputYearlyMonth.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputYearlyMonth.Items.AddRange(New Object() {StringTable.a(116947), StringTable.a(116939), StringTable.a(116928), StringTable.a(116986), StringTable.a(116988), StringTable.a(116976), StringTable.a(116981), StringTable.a(116974), StringTable.a(116961), StringTable.a(117535), StringTable.a(117527), StringTable.a(117516)})
        Me.uiInputYearlyMonth.Location = New System.Drawing.Point(55, 46)
        Me.uiInputYearlyMonth.Name = StringTable.a(117509)
        Me.uiInputYearlyMonth.Size = New System.Drawing.Size(120, 26)
        Me.uiInputYearlyMonth.TabIndex = 0
        Me.uiToolTipBank.SetToolTip(Me.uiInputYearlyMonth, Nothing)
        '
        'uiPanelMonthlyOn
        '
        Me.uiPanelMonthlyOn.Controls.Add(Label4)
        Me.uiPanelMonthlyOn.Controls.Add(Me.uiInputMonthlyOnDayOrder)
        Me.uiPanelMonthlyOn.Controls.Add(Label3)
        Me.uiPanelMonthlyOn.Controls.Add(Me.uiInputMonthlyOnInterval)
        Me.uiPanelMonthlyOn.Controls.Add(Me.uiInputMonthlyOnWeekday)
        Me.uiPanelMonthlyOn.Controls.Add(Label2)
        Me.uiPanelMonthlyOn.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiPanelMonthlyOn.Location = New System.Drawing.Point(0, 505)
        Me.uiPanelMonthlyOn.Margin = New System.Windows.Forms.Padding(0, 0, 0, 7)
        Me.uiPanelMonthlyOn.Name = StringTable.a(117544)
        Me.uiPanelMonthlyOn.Size = New System.Drawing.Size(421, 110)
        Me.uiPanelMonthlyOn.TabIndex = 6
        Me.uiPanelMonthlyOn.TabStop = False
        Me.uiPanelMonthlyOn.Text = StringTable.a(117593)
        Me.uiToolTipBank.SetToolTip(Me.uiPanelMonthlyOn, Nothing)
        Me.uiPanelMonthlyOn.Visible = False
        '
        'uiInputMonthlyOnDayOrder
        '
        Me.uiInputMonthlyOnDayOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiInputMonthlyOnDayOrder.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputMonthlyOnDayOrder.Location = New System.Drawing.Point(46, 46)
        Me.uiInputMonthlyOnDayOrder.Name = StringTable.a(117628)
        Me.uiInputMonthlyOnDayOrder.Size = New System.Drawing.Size(81, 26)
        Me.uiInputMonthlyOnDayOrder.TabIndex = 0
        Me.uiToolTipBank.SetToolTip(Me.uiInputMonthlyOnDayOrder, Nothing)
        '
        'uiInputMonthlyOnInterval
        '
        Me.uiInputMonthlyOnInterval.Font = New System.Drawing.Font(StringTable.a(34871), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputMonthlyOnInterval.Location = New System.Drawing.Point(307, 46)
        Me.uiInputMonthlyOnInterval.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.uiInputMonthlyOnInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.uiInputMonthlyOnInterval.Name = StringTable.a(117605)
        Me.uiInputMonthlyOnInterval.Size = New System.Drawing.Size(42, 25)
        Me.uiInputMonthlyOnInterval.TabIndex = 2
        Me.uiToolTipBank.SetToolTip(Me.uiInputMonthlyOnInterval, Nothing)
        Me.uiInputMonthlyOnInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'uiInputMonthlyOnWeekday
        '
        Me.uiInputMonthlyOnWeekday.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiInputMonthlyOnWeekday.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputMonthlyOnWeekday.Location = New System.Drawing.Point(133, 46)
        Me.uiInputMonthlyOnWeekday.Name = StringTable.a(117634)
        Me.uiInputMonthlyOnWeekday.Size = New System.Drawing.Size(126, 26)
        Me.uiInputMonthlyOnWeekday.TabIndex = 1
        Me.uiToolTipBank.SetToolTip(Me.uiInputMonthlyOnWeekday, Nothing)
        '
        'uiPanelYearlyOn
        '
        Me.uiPanelYearlyOn.Controls.Add(Label22)
        Me.uiPanelYearlyOn.Controls.Add(Me.uiInputYearlyOnMonth)
        Me.uiPanelYearlyOn.Controls.Add(Me.uiInputYearlyOnDayOrder)
        Me.uiPanelYearlyOn.Controls.Add(Label21)
        Me.uiPanelYearlyOn.Controls.Add(Me.uiInputYearlyOnWeekday)
        Me.uiPanelYearlyOn.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiPanelYearlyOn.Location = New System.Drawing.Point(0, 739)
        Me.uiPanelYearlyOn.Margin = New System.Windows.Forms.Padding(0, 0, 0, 7)
        Me.uiPanelYearlyOn.Name = StringTable.a(117674)
        Me.uiPanelYearlyOn.Size = New System.Drawing.Size(421, 110)
        Me.uiPanelYearlyOn.TabIndex = 8
        Me.uiPanelYearlyOn.TabStop = False
        Me.uiPanelYearlyOn.Text = StringTable.a(117722)
        Me.uiToolTipBank.SetToolTip(Me.uiPanelYearlyOn, Nothing)
        Me.uiPanelYearlyOn.Visible = False
        '
        'uiInputYearlyOnMonth
        '
        Me.uiInputYearlyOnMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiInputYearlyOnMonth.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputYearlyOnMonth.Items.AddRange(New Object() {StringTable.a(116947), StringTable.a(116939), StringTable.a(116928), StringTable.a(116986), StringTable.a(116988), StringTable.a(116976), StringTable.a(116981), StringTable.a(116974), StringTable.a(116961), StringTable.a(117535), StringTable.a(117527), StringTable.a(117516)})
        Me.uiInputYearlyOnMonth.Location = New System.Drawing.Point(293, 46)
        Me.uiInputYearlyOnMonth.Name = StringTable.a(117752)
        Me.uiInputYearlyOnMonth.Size = New System.Drawing.Size(105, 26)
        Me.uiInputYearlyOnMonth.TabIndex = 2
        Me.uiToolTipBank.SetToolTip(Me.uiInputYearlyOnMonth, Nothing)
        '
        'uiInputYearlyOnDayOrder
        '
        Me.uiInputYearlyOnDayOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiInputYearlyOnDayOrder.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputYearlyOnDayOrder.Location = New System.Drawing.Point(46, 46)
        Me.uiInputYearlyOnDayOrder.Name = StringTable.a(117741)
        Me.uiInputYearlyOnDayOrder.Size = New System.Drawing.Size(80, 26)
        Me.uiInputYearlyOnDayOrder.TabIndex = 0
        Me.uiToolTipBank.SetToolTip(Me.uiInputYearlyOnDayOrder, Nothing)
        '
        'uiInputYearlyOnWeekday
        '
        Me.uiInputYearlyOnWeekday.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiInputYearlyOnWeekday.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputYearlyOnWeekday.Location = New System.Drawing.Point(133, 46)
        Me.uiInputYearlyOnWeekday.Name = StringTable.a(117269)
        Me.uiInputYearlyOnWeekday.Size = New System.Drawing.Size(128, 26)
        Me.uiInputYearlyOnWeekday.TabIndex = 1
        Me.uiToolTipBank.SetToolTip(Me.uiInputYearlyOnWeekday, Nothing)
        '
        'uiPanelDaily
        '
        Me.uiPanelDaily.Controls.Add(Me.uiInputDailyExcludeWeekend)
        Me.uiPanelDaily.Controls.Add(Label7)
        Me.uiPanelDaily.Controls.Add(Me.uiInputDailyInterval)
        Me.uiPanelDaily.Controls.Add(Label8)
        Me.uiPanelDaily.Font = New System.Drawing.Font(StringTable.a(34871), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiPanelDaily.Location = New System.Drawing.Point(0, 154)
        Me.uiPanelDaily.Margin = New System.Windows.Forms.Padding(0, 0, 0, 7)
        Me.uiPanelDaily.Name = StringTable.a(117308)
        Me.uiPanelDaily.Size = New System.Drawing.Size(421, 110)
        Me.uiPanelDaily.TabIndex = 3
        Me.uiPanelDaily.TabStop = False
        Me.uiPanelDaily.Text = StringTable.a(117289)
        Me.uiToolTipBank.SetToolTip(Me.uiPanelDaily, Nothing)
        Me.uiPanelDaily.Visible = False
        '
        'uiInputDailyExcludeWeekend
        '
        Me.uiInputDailyExcludeWeekend.AutoSize = True
        Me.uiInputDailyExcludeWeekend.Location = New System.Drawing.Point(19, 67)
        Me.uiInputDailyExcludeWeekend.Name = StringTable.a(117339)
        Me.uiInputDailyExcludeWeekend.Size = New System.Drawing.Size(178, 22)
        Me.uiInputDailyExcludeWeekend.TabIndex = 1
        Me.uiInputDailyExcludeWeekend.Text = StringTable.a(116636)
        Me.uiToolTipBank.SetToolTip(Me.uiInputDailyExcludeWeekend, Nothing)
        Me.uiInputDailyExcludeWeekend.UseVisualStyleBackColor = True
        '
        'uiInputDailyInterval
        '
        Me.uiInputDailyInterval.Font = New System.Drawing.Font(StringTable.a(34871), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.uiInputDailyInterval.Location = New System.Drawing.Point(67, 28)
        Me.uiInputDailyInterval.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.uiInputDailyInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.uiInputDailyInterval.Name = StringTable.a(117318)
        Me.uiInputDailyInterval.Size = New System.Drawing.Size(64, 25)
        Me.uiInputDailyInterval.TabIndex = 0
        Me.uiToolTipBank.SetToolTip(Me.uiInputDailyInterval, Nothing)
        Me.uiInputDailyInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'uiLayoutMain
        '
        Me.uiLayoutMain.AutoSize = True
        Me.uiLayoutMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiLayoutMain.ColumnCount = 3
        Me.uiLayoutMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.uiLayoutMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.uiLayoutMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayoutMain.Controls.Add(Me.uiPanelHourly, 0, 1)
        Me.uiLayoutMain.Controls.Add(Me.uiLayoutProperties, 0, 9)
        Me.uiLayoutMain.Controls.Add(Me.uiLayoutPattern, 0, 0)
        Me.uiLayoutMain.Controls.Add(Me.uiPanelYearlyOn, 0, 7)
        Me.uiLayoutMain.Controls.Add(Me.uiPanelDaily, 0, 2)
        Me.uiLayoutMain.Controls.Add(Me.uiPanelAfterDone, 0, 8)
        Me.uiLayoutMain.Controls.Add(Me.uiPanelMonthlyOn, 0, 5)
        Me.uiLayoutMain.Controls.Add(Me.uiPanelWeekly, 0, 3)
        Me.uiLayoutMain.Controls.Add(Me.uiPanelYearly, 0, 6)
        Me.uiLayoutMain.Controls.Add(Me.uiPanelMonthly, 0, 4)
        Me.uiLayoutMain.Controls.Add(Me.uiButtonTime, 1, 0)
        Me.uiLayoutMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiLayoutMain.Location = New System.Drawing.Point(0, 0)
        Me.uiLayoutMain.Margin = New System.Windows.Forms.Padding(0)
        Me.uiLayoutMain.Name = StringTable.a(117355)
        Me.uiLayoutMain.RowCount = 11
        Me.uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uiLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uiLayoutMain.Size = New System.Drawing.Size(481, 1067)
        Me.uiLayoutMain.TabIndex = 110
        Me.uiToolTipBank.SetToolTip(Me.uiLayoutMain, Nothing)
        '
        'RecurrenceEditor
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.uiLayoutMain)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = StringTable.a(117348)
        Me.Size = New System.Drawing.Size(481, 1067)
        Me.uiToolTipBank.SetToolTip(Me, Nothing)
        Me.uiLayoutProperties.ResumeLayout(False)
        Me.uiLayoutProperties.PerformLayout()
        Me.uiLayoutPattern.ResumeLayout(False)
        Me.uiLayoutPattern.PerformLayout()
        Me.uiPanelAfterDone.ResumeLayout(False)
        Me.uiPanelAfterDone.PerformLayout()
        CType(Me.uiInputAfterDoneInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPanelHourly.ResumeLayout(False)
        Me.uiPanelHourly.PerformLayout()
        CType(Me.uiInputHourlyMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiInputHourlyHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPanelWeekly.ResumeLayout(False)
        Me.uiPanelWeekly.PerformLayout()
        CType(Me.uiInputWeeklyInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPanelMonthly.ResumeLayout(False)
        Me.uiPanelMonthly.PerformLayout()
        CType(Me.uiInputMonthlyInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPanelYearly.ResumeLayout(False)
        Me.uiPanelYearly.PerformLayout()
        CType(Me.uiInputYearlyDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPanelMonthlyOn.ResumeLayout(False)
        Me.uiPanelMonthlyOn.PerformLayout()
        CType(Me.uiInputMonthlyOnInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPanelYearlyOn.ResumeLayout(False)
        Me.uiPanelYearlyOn.PerformLayout()
        Me.uiPanelDaily.ResumeLayout(False)
        Me.uiPanelDaily.PerformLayout()
        CType(Me.uiInputDailyInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiLayoutMain.ResumeLayout(False)
        Me.uiLayoutMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
