' Code for the scheduler page of the options dialog: choosing which list item starts selected,
' building control captions and tooltips from the string table in the constructor, binding the
' week-numbering combo box, and enabling the work-day hours controls. SelectStartupItem leaves its
' choice in shared fields (_pendingItem, _optionsGroup) and sets _loadingSettings so later code
' can act on it. LoadWeekNumbering turns the combo off when no repository is open, so it must run
' after the repository state is known.
Imports System.Globalization
Imports ComponentOwl.BetterListView

Partial Friend Class OptionsForm

    Inherits OptionsFormBase

    Private WithEvents lblRecurrenceAdvanced As AdvancedLabel
    Private WithEvents uiInputWorkTimeStart As DateTimePicker
    Private WithEvents uiInputWorkTimeEnd As DateTimePicker
    Private WithEvents uiLabelWorkTimeStart As Label
    Private WithEvents uiLabelWorkTimeEnd As Label
    Private WithEvents gpScheduler As GroupBox
    Private WithEvents lviScheduler As BetterListViewItem
    Private WithEvents uiGroupNavigator As GroupBox
    Private WithEvents uiInputNavigatorFilteringMode As ComboBox
    Private WithEvents uiLabelNavigatorFilteringMode As Label
    Private WithEvents uiGroupSchedulerOptions As GroupBox
    Private WithEvents uiLabelHoursPerWorkDay As Label
    Private WithEvents uiInputHoursPerWorkDay As DateTimePicker
    Private WithEvents uiInputTimeDisplayUnit As ComboBox
    Private WithEvents uiLabelTimeDisplayUnit As Label
    Private WithEvents uiGroupTimeOptions As GroupBox
    Private WithEvents uiLayoutScheduler As TableLayoutPanel
    Private WithEvents uiInputNavigatorFilteringDisabled As CheckBox
    Private WithEvents uiInputReminderEnablePresentationMode As CheckBox
    Private WithEvents uiInputStrikeoutDoneTasks As CheckBox
    Private WithEvents uiLayoutColorBy As FlowLayoutPanel
    Private WithEvents uiInputWeekNumbering As ComboBox
    Private WithEvents uiLabelWeekNumbering As Label

    Private Shared Shadows DefaultBackColor As Color = SystemColors.WindowText
    Private Shared Shadows DefaultForeColor As Color = SystemColors.Window
    Private Shared DefaultHighlightColor As Color = Color.FromArgb(204, 255, 100)
    Private Shared DefaultAccentColor As Color = Color.FromArgb(255, 255, 224)
    Private Shared DefaultIndentWidth As Integer = 10

    Private _loadingSettings As Boolean = False
    Private _initialized As Boolean = False
    Private _changed As Boolean = True
    Private _pendingCount As Integer = 0

    ''' <summary>
    ''' A Nothing item falls back to the default item. An item whose Tag text equals one particular
    ''' key is logged and swapped for that same default, so the blocked page is never the one that
    ''' opens.
    ''' </summary>
    Public Sub SelectStartupItem(item As BetterListViewItem)
        If item Is Nothing Then
            item = lvOptions.Items(StringTable.a(179354))
        End If
        If item.Tag IsNot Nothing Then
            If item.Tag.ToString() = StringTable.a(127136) Then
                Logger.o(StringTable.a(197156), Nothing)
                item = lvOptions.Items(StringTable.a(179354))
            End If
        End If
        ' The pending item is stored and checked, the General group is chosen, and
        ' _loadingSettings is raised; the method changes no visible selection itself.
        _pendingItem = item
        _pendingItem.Checked = True
        _optionsGroup = gpGeneral
        _loadingSettings = True
    End Sub

    Public Sub New()
        InitializeComponent()
        chkAutomaticallyStartWithWindows.Text = StringTable.a(197193) & AppServices.FeatureManager.j(True, False)
        chkUseShowHotkey.Text = StringTable.a(197235) & AppServices.FeatureManager.j(True, False) & StringTable.a(197231)
        FormHeader.SubText = StringTable.a(197221) & AppServices.FeatureManager.j(True, False) & StringTable.a(197264)
        ToolTipBinder.j(ToolTipMain, New Control() {chkCloseButtonHides, chkAutomaticallyStartWithWindows, chkHideOnWindowsStartup, btnPurchase2, chkEscapeHidesSTDL, rbAttachmentEmbed, chkLockDatabaseFile})
        chkNotesPagesLayoutDefaultForMemos.Text = StringTable.a(197298) & LCase(StringTable.a(45507))
        ToolTipMain.SetToolTip(chkNotesPagesLayoutDefaultForMemos, StringTable.a(197339) & LCase(StringTable.a(45507)) & StringTable.a(197328))
        ' The number 6 is spliced between two string-table fragments to form the tooltip text.
        ToolTipMain.SetToolTip(chkDontShowWarningForLargeAttachments, StringTable.a(197958) & CStr(6) & StringTable.a(198026))
    End Sub

    Private Sub LoadWeekNumbering()
        ' With no repository open, the combo is disabled and left unbound, so it has no data
        ' source or selection.
        If Not DataAccess.RepositoryManager.IsRepositoryOpen Then
            uiInputWeekNumbering.Enabled = False
            Return
        End If

        ' The Nothing key is added first, so index 0 always means "no saved rule".
        Dim weekRules As New LabelMap(Of CalendarWeekRule?, String)()
        weekRules.a(Nothing, StringTable.a(198073))
        weekRules.a(CalendarWeekRule.FirstDay, StringTable.a(198077))
        weekRules.a(CalendarWeekRule.FirstFullWeek, StringTable.a(198051))
        weekRules.a(CalendarWeekRule.FirstFourDayWeek, StringTable.a(198099))

        ' The Try/Finally pairs BeginUpdate with EndUpdate, so the combo resumes painting even if
        ' binding throws.
        uiInputWeekNumbering.BeginUpdate()
        Try
            ' ValueMember and DisplayMember are set before DataSource, so the binding uses them
            ' from its first load.
            uiInputWeekNumbering.ValueMember = StringTable.a(76306)
            uiInputWeekNumbering.DisplayMember = StringTable.a(76308)
            uiInputWeekNumbering.DataSource = weekRules
            Try
                Dim savedRule As CalendarWeekRule? = DataModels.ModelSettings.c()
                If savedRule.HasValue Then
                    uiInputWeekNumbering.SelectedValue = savedRule
                Else
                    ' With no saved rule, index 0 selects the Nothing entry added first above.
                    uiInputWeekNumbering.SelectedIndex = 0
                End If
            Catch ex As ArgumentOutOfRangeException
                Logger.d().z(ex)
            End Try
        Finally
            uiInputWeekNumbering.EndUpdate()
        End Try
    End Sub

    Private Sub UpdateWorkTimeControls()
        Dim state As New EnableState()
        state.UnitSetting = bl()
        ' The method returns early when no setting is available, leaving both controls as they
        ' were.
        If state.UnitSetting Is Nothing Then
            Return
        End If
        ' The result is True only when Item2 has a value and that value is True; a Nothing Item2
        ' gives False.
        state.HasInterval = state.UnitSetting.Item2.HasValue AndAlso state.UnitSetting.Item2.Value
        CollectionHelper.e(Of Control)(New Control() {uiLabelHoursPerWorkDay, uiInputHoursPerWorkDay}, AddressOf state.ApplyEnabled)
    End Sub
End Class
