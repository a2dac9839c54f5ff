<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class TaskFilterForm
    Inherits DesignerFormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents chkIncludeTasksWithUnspecifiedDates As System.Windows.Forms.CheckBox
    Friend WithEvents chkBold As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotBold As System.Windows.Forms.CheckBox
    Friend WithEvents txtName As WatermarkTextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents PP_Status As System.Windows.Forms.Panel
    Friend WithEvents chkStatus As System.Windows.Forms.CheckBox
    Friend WithEvents btnSelectStatuses As System.Windows.Forms.Button
    Friend WithEvents lblSelectedStatuses As System.Windows.Forms.Label
    Friend WithEvents chkIncludeTasksWithExpiredDates As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents tabBasic As System.Windows.Forms.TabPage
    Friend WithEvents PP_Done As System.Windows.Forms.Panel
    Friend WithEvents chkDone As System.Windows.Forms.CheckBox
    Friend WithEvents cmbDone As DefaultValueComboBox
    Friend WithEvents PP_Priority As System.Windows.Forms.Panel
    Friend WithEvents cmbPriorityComparison As DefaultValueComboBox
    Friend WithEvents chkPriority As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPriority As DefaultValueComboBox
    Friend WithEvents PP_DueDate As System.Windows.Forms.Panel
    Friend WithEvents btnDueDatePresets As System.Windows.Forms.Button
    Friend WithEvents dtpDueDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkDueDate As System.Windows.Forms.CheckBox
    Friend WithEvents cmbDueDateComparison As DefaultValueComboBox
    Friend WithEvents PP_StartDate As System.Windows.Forms.Panel
    Friend WithEvents btnStartDatePresets As System.Windows.Forms.Button
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkStartDate As System.Windows.Forms.CheckBox
    Friend WithEvents cmbStartDateComparison As DefaultValueComboBox
    Friend WithEvents PP_CompletionDate As System.Windows.Forms.Panel
    Friend WithEvents btnCompletionDatePresets As System.Windows.Forms.Button
    Friend WithEvents dtpCompletionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkCompletionDate As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCompletionDateComparison As DefaultValueComboBox
    Friend WithEvents PP_Recurrence As System.Windows.Forms.Panel
    Friend WithEvents chkRecurrence As System.Windows.Forms.CheckBox
    Friend WithEvents cmbRecurrence As DefaultValueComboBox
    Friend WithEvents PP_CreationDate As System.Windows.Forms.Panel
    Friend WithEvents btnCreationDatePresets As System.Windows.Forms.Button
    Friend WithEvents dtpCreationDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkCreationDate As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCreationDateComparison As DefaultValueComboBox
    Friend WithEvents PP_PercentDone As System.Windows.Forms.Panel
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents ncmbPercentDone As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbPercentDoneComparison As DefaultValueComboBox
    Friend WithEvents chkPercentDone As System.Windows.Forms.CheckBox
    Friend WithEvents PP_Type As System.Windows.Forms.Panel
    Friend WithEvents btnSelectTypes As System.Windows.Forms.Button
    Friend WithEvents lblSelectedTypes As System.Windows.Forms.Label
    Friend WithEvents chkType As System.Windows.Forms.CheckBox
    Friend WithEvents PP_TimeLeft As System.Windows.Forms.Panel
    Friend WithEvents tboxTimeLeft As DurationTextBox
    Friend WithEvents cmbTimeLeftComparison As DefaultValueComboBox
    Friend WithEvents chkTimeLeft As System.Windows.Forms.CheckBox
    Friend WithEvents PP_AssignedTo As System.Windows.Forms.Panel
    Friend WithEvents btnSelectContacts As System.Windows.Forms.Button
    Friend WithEvents lblSelectedContacts As System.Windows.Forms.Label
    Friend WithEvents chkAssignedTo As System.Windows.Forms.CheckBox
    Friend WithEvents PP_TimeSpent As System.Windows.Forms.Panel
    Friend WithEvents tboxTimeSpent As DurationTextBox
    Friend WithEvents cmbTimeSpentComparison As DefaultValueComboBox
    Friend WithEvents chkTimeSpent As System.Windows.Forms.CheckBox
    Friend WithEvents PP_Context As System.Windows.Forms.Panel
    Friend WithEvents btnSelectContexts As System.Windows.Forms.Button
    Friend WithEvents lblSelectedContexts As System.Windows.Forms.Label
    Friend WithEvents chkContext As System.Windows.Forms.CheckBox
    Friend WithEvents PP_TimeEstimate As System.Windows.Forms.Panel
    Friend WithEvents tboxTimeEstimate As DurationTextBox
    Friend WithEvents cmbTimeEstimateComparison As DefaultValueComboBox
    Friend WithEvents chkTimeEstimate As System.Windows.Forms.CheckBox
    Friend WithEvents tabAdvanced As System.Windows.Forms.TabPage
    Friend WithEvents chkHideItemsFromLists As System.Windows.Forms.CheckBox
    Friend WithEvents FormHeader As FormHeaderControl
    Friend WithEvents lblLine2 As AddUserLabel
    Friend WithEvents lblViewModeInfo As AddUserLabel
    Friend WithEvents cmbViewMode As DefaultValueComboBox
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl

    Private _dtpSharedDate As System.Windows.Forms.DateTimePicker

    Private _listContextMenu As System.Windows.Forms.ContextMenuStrip

    Private _optionCountsFirst As Dictionary(Of BarItemTag, Integer)
    Private _optionCountsSecond As Dictionary(Of BarItemTag, Integer)
    Private _optionCountsThird As Dictionary(Of BarItemTag, Integer)
    Private _optionCountsFourth As Dictionary(Of BarItemTag, Integer)
    Private _isInitialized As Boolean
    Private _filterState As FilterState

End Class
