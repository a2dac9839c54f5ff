Partial Class OptionsForm
  Inherits OptionsFormBase

#Region " Windows Form Designer generated code "

  Friend WithEvents cmbReminderWhenISetTaskWithReminderDone As System.Windows.Forms.ComboBox
  Friend WithEvents lblReminderWhenIMarkTaskWithReminderDone As System.Windows.Forms.Label
  Friend WithEvents gpNotesBehavior As System.Windows.Forms.GroupBox
  Friend WithEvents chkNotesUseTabKey As System.Windows.Forms.CheckBox
  Friend WithEvents chkDontShowReminderForDoneTasks As System.Windows.Forms.CheckBox
  Friend WithEvents btnSetCurrent As System.Windows.Forms.Button
  Friend WithEvents lblDefaultDatabaseFile As System.Windows.Forms.Label
  Friend WithEvents chkMinimized As System.Windows.Forms.CheckBox
  Friend WithEvents btnDefaultNotesFont As System.Windows.Forms.Button
  Friend WithEvents btnDefaultTreeFont As System.Windows.Forms.Button
  Friend WithEvents btnDefaultTaskViewFont As System.Windows.Forms.Button
  Friend WithEvents chkShowMemoIndicators As System.Windows.Forms.CheckBox
  Friend WithEvents lblLine669 As System.Windows.Forms.Label
  Friend WithEvents gpHotkeys As System.Windows.Forms.GroupBox
  Friend WithEvents gpGlobalHotkeys As System.Windows.Forms.GroupBox
  Friend WithEvents chkUseAddTaskHotkey As System.Windows.Forms.CheckBox
  Friend WithEvents cmbAddTaskHotkeyModifiers As System.Windows.Forms.ComboBox
  Friend WithEvents lblAddTaskHotkeyAnd As System.Windows.Forms.Label
  Friend WithEvents cmbAddTaskHotkey As System.Windows.Forms.ComboBox
  Friend WithEvents chkUseShowHotkey As System.Windows.Forms.CheckBox
  Friend WithEvents cmbShowHotkeyModifiers As System.Windows.Forms.ComboBox
  Friend WithEvents lblAnd As System.Windows.Forms.Label
  Friend WithEvents cmbShowHotkey As System.Windows.Forms.ComboBox
  Friend WithEvents gpUpdates As System.Windows.Forms.GroupBox
  Friend WithEvents gpRecurrence As System.Windows.Forms.GroupBox
  Friend WithEvents gpCloseButton As System.Windows.Forms.GroupBox
  Friend WithEvents chkCloseButtonHides As System.Windows.Forms.CheckBox
  Friend WithEvents gpWhenTaskRecurs As System.Windows.Forms.GroupBox
  Friend WithEvents chkRecurrenceSetStartDate As System.Windows.Forms.CheckBox
  Friend WithEvents chkRecurrenceClearCompletionDate As System.Windows.Forms.CheckBox
  Friend WithEvents chkRecurrenceClearPercentDone As System.Windows.Forms.CheckBox
  Friend WithEvents chkRecurrenceDoNotApplyForJustNotifyMe As System.Windows.Forms.CheckBox
  Friend WithEvents chkRecurrenceClearTimeSpent As System.Windows.Forms.CheckBox
  Friend WithEvents chkMinimizeButtonHides As System.Windows.Forms.CheckBox
  Friend WithEvents chkEscapeHidesSTDL As System.Windows.Forms.CheckBox
  Friend WithEvents chkHideOnWindowsStartup As System.Windows.Forms.CheckBox
  Friend WithEvents chkNotesUseCtrlTabKey As System.Windows.Forms.CheckBox
  Friend WithEvents pnlRecurrencePromo As System.Windows.Forms.Panel
  Friend WithEvents btnPurchase2 As System.Windows.Forms.Button
  Friend WithEvents btnDownload2 As System.Windows.Forms.Button
  Friend WithEvents lblRecurrencePromoInfo As System.Windows.Forms.Label
  Friend WithEvents pnlEncryptionPromo As System.Windows.Forms.Panel
  Friend WithEvents btnPurchase As System.Windows.Forms.Button
  Friend WithEvents btnDownload As System.Windows.Forms.Button
  Friend WithEvents lblEncryptionPromo As System.Windows.Forms.Label
  Friend WithEvents chkPastePlainText As System.Windows.Forms.CheckBox
  Friend WithEvents gpAttachmentsBehavior As System.Windows.Forms.GroupBox
  Friend WithEvents chkDontShowWarningForLargeAttachments As System.Windows.Forms.CheckBox
  Friend WithEvents chkFlashReminderWindow As System.Windows.Forms.CheckBox
  Friend WithEvents chkSendEmailRemindersByDefault As System.Windows.Forms.CheckBox
  Friend WithEvents lblTaskViewPercentDoneColorBox As System.Windows.Forms.Label
  Friend WithEvents chkTaskViewPercentDoneColorUsed As System.Windows.Forms.CheckBox
  Friend WithEvents chkTaskViewSingleClickEditing As System.Windows.Forms.CheckBox
  Friend WithEvents gpProxy As System.Windows.Forms.GroupBox
  Friend WithEvents rbProxyDetectProxyAutomatically As System.Windows.Forms.RadioButton
  Friend WithEvents rbProxyCustomProxy As System.Windows.Forms.RadioButton
  Friend WithEvents gpProxyProxySettings As System.Windows.Forms.GroupBox
  Friend WithEvents lblProxyHost As System.Windows.Forms.Label
  Friend WithEvents txtProxyHost As WatermarkTextBox
  Friend WithEvents txtProxyPort As WatermarkTextBox
  Friend WithEvents lblProxyPort As System.Windows.Forms.Label
  Friend WithEvents lblProxyPassword As System.Windows.Forms.Label
  Friend WithEvents txtProxyPassword As WatermarkTextBox
  Friend WithEvents lblProxyUserName As System.Windows.Forms.Label
  Friend WithEvents chkProxyAuthentication As System.Windows.Forms.CheckBox
  Friend WithEvents txtProxyUserName As WatermarkTextBox
  Friend WithEvents txtProxyDomain As WatermarkTextBox
  Friend WithEvents lblProxyDomain As System.Windows.Forms.Label
  Friend WithEvents chkTaskViewKeepDoneTasksSelected As System.Windows.Forms.CheckBox
  Friend WithEvents lvOptions As AttachmentListView
  Friend WithEvents gpNewTasks As System.Windows.Forms.GroupBox
  Friend WithEvents gpNewTasksDefaultValues As System.Windows.Forms.GroupBox
  Friend WithEvents cmbNewTasksDueDateDefaultValues As DefaultValueComboBox
  Friend WithEvents cmbNewTasksStartDateDefaultValues As DefaultValueComboBox
  Friend WithEvents flpNewTasks As System.Windows.Forms.FlowLayoutPanel
  Friend WithEvents pnlNewTasksDueDate As System.Windows.Forms.Panel
  Friend WithEvents pnlNewTasksStartDate As System.Windows.Forms.Panel
  Friend WithEvents pnlNewTasksPriority As System.Windows.Forms.Panel
  Friend WithEvents cmbNewTasksPriorityDefaultValue As DefaultValueComboBox
  Friend WithEvents pnlNewTasksStatus As System.Windows.Forms.Panel
#End Region

End Class
