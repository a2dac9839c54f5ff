Partial Class OptionsForm
    Inherits OptionsFormBase

#Region " Windows Form Designer generated code "

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents gpGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents gpWindowsStartup As System.Windows.Forms.GroupBox
    Friend WithEvents gpTaskView As System.Windows.Forms.GroupBox
    Friend WithEvents gpTaskViewBehavior As System.Windows.Forms.GroupBox
    Friend WithEvents gpTaskViewAppearance As System.Windows.Forms.GroupBox
    Friend WithEvents lblTaskViewFont As System.Windows.Forms.Label
    Friend WithEvents fdFontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents lblTaskViewFontColorBox As System.Windows.Forms.Label
    Friend WithEvents lblTaskViewFontDetails As ClickableHeaderLabel
    Friend WithEvents lblTaskViewBackgroundColor As System.Windows.Forms.Label
    Friend WithEvents lblTaskViewFontColor As System.Windows.Forms.Label
    Friend WithEvents lblTaskViewBackColorBox As System.Windows.Forms.Label
    Friend WithEvents cdColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents chkTaskViewShowGridlines As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaskViewMoveDoneTasks As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaskViewColorDueDatesAndStartDates As System.Windows.Forms.CheckBox
    Friend WithEvents lblTaskViewCustomizeDueDateColors As ClickableHeaderLabel
    Friend WithEvents gpTree As System.Windows.Forms.GroupBox
    Friend WithEvents gpTreeBehavior As System.Windows.Forms.GroupBox
    Friend WithEvents gpTreeAppearance As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutomaticUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents lblTreeBackColorBox As System.Windows.Forms.Label
    Friend WithEvents lblTreeFontColorBox As System.Windows.Forms.Label
    Friend WithEvents lblTreeFontDetails As ClickableHeaderLabel
    Friend WithEvents lblTreeBackColor As System.Windows.Forms.Label
    Friend WithEvents lblTreeFontColor As System.Windows.Forms.Label
    Friend WithEvents lblTreeFont As System.Windows.Forms.Label
    Friend WithEvents cmbTreeIconSize As System.Windows.Forms.ComboBox
    Friend WithEvents lblTreeIconSize As System.Windows.Forms.Label
    Friend WithEvents chkTreeNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents chkTreeBoldToDoListsWithUndoneTasks As System.Windows.Forms.CheckBox
    Friend WithEvents lblTreeConfigureNumbers As ClickableHeaderLabel
    Friend WithEvents gpNotes As System.Windows.Forms.GroupBox
    Friend WithEvents gpNotesAppearance As System.Windows.Forms.GroupBox
    Friend WithEvents lblNotesBackColorBox As System.Windows.Forms.Label
    Friend WithEvents chkAutomaticallyStartWithWindows As System.Windows.Forms.CheckBox
    Friend WithEvents lblNotesFontColorBox As System.Windows.Forms.Label
    Friend WithEvents lblNotesFontDetails As ClickableHeaderLabel
    Friend WithEvents lblNotesBackColor As System.Windows.Forms.Label
    Friend WithEvents lblNotesFontColor As System.Windows.Forms.Label
    Friend WithEvents lblNotesFont As System.Windows.Forms.Label
    Friend WithEvents gpReminder As System.Windows.Forms.GroupBox
    Friend WithEvents gpReminderBehavior As System.Windows.Forms.GroupBox
    Friend WithEvents chkReminderAlwaysOnTop As System.Windows.Forms.CheckBox
    Friend WithEvents gpReminderSound As System.Windows.Forms.GroupBox
    Friend WithEvents chkReminderCustomSound As System.Windows.Forms.CheckBox
    Friend WithEvents chkReminderSoundEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents btnReminderBrowseForSound As System.Windows.Forms.Button
    Friend WithEvents lblReminderCustomSoundFile As System.Windows.Forms.Label
    Friend WithEvents btnReminderTestSound As System.Windows.Forms.Button
    Friend WithEvents gpEncryption As System.Windows.Forms.GroupBox
    Friend WithEvents gpDatabaseEncryption As System.Windows.Forms.GroupBox
    Friend WithEvents btnEncryptDatabase As System.Windows.Forms.Button
    Friend WithEvents lblEncryptInfo As System.Windows.Forms.Label
    Friend WithEvents btnEncryptionChangePassword As System.Windows.Forms.Button
    Friend WithEvents btnEncryptRemoveEncryption As System.Windows.Forms.Button
    Friend WithEvents lblEncryptionHelp As System.Windows.Forms.Label
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents ofdReminderSound As System.Windows.Forms.OpenFileDialog
    Friend WithEvents gpDefaultDatabase As System.Windows.Forms.GroupBox
    Friend WithEvents FormHeader As FormHeaderControl
#End Region
End Class
