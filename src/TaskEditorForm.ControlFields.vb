Imports ComponentOwl.BetterListView
Imports DevExpress.XtraBars

Partial Friend Class TaskEditorForm
    Inherits OptionsFormBase

#Region "Form Members"

    ''' <summary>
    ''' All fields here are WithEvents, so handlers declared with Handles follow whatever instance
    ''' the field holds at the moment.
    ''' </summary>
    Private WithEvents uiActionAllColumns As BarButton
    ''' <summary>
    ''' Unlike the BarButton fields beside it, this is a DevExpress BarCheckItem, so it keeps a
    ''' Checked state of its own, and setting that state in code raises its CheckedChanged event
    ''' just as a user click does.
    ''' </summary>
    Private WithEvents uiActionAutoColumns As DevExpress.XtraBars.BarCheckItem
    Private WithEvents uiActionBasicColumns As BarButton
    Private WithEvents uiActionCancel As System.Windows.Forms.Button
    Private WithEvents uiActionConfigureSmtp As ClickableHeaderLabel
    Private WithEvents uiActionContact As System.Windows.Forms.Button
    Private WithEvents uiActionDownload As System.Windows.Forms.Button
    Private WithEvents uiActionOk As System.Windows.Forms.Button
    Private WithEvents uiActionOkAndAnother As System.Windows.Forms.Button
    Private WithEvents uiActionPurchase As System.Windows.Forms.Button
    Private WithEvents uiActionReminderDatePresets As System.Windows.Forms.Button

    Private WithEvents uiActionSimpleReminderTimePresets As System.Windows.Forms.Button
    Private WithEvents uiAttachments As AttachmentListView
    ''' <summary>
    ''' Every bar and standalone dock control declared below shares this DevExpress controller's
    ''' appearance settings only if they are wired to it at setup, since declaring them here does
    ''' not link them.
    ''' </summary>
    Private WithEvents uiBarAndDockingController As BarDockingController
    ''' <summary>
    ''' A DevExpress Bar can be docked into a StandaloneBarDockControl anywhere on the form instead
    ''' of at the form's edges.
    ''' </summary>
    Private WithEvents uiBarDockAttachments As DevExpress.XtraBars.StandaloneBarDockControl
    Private WithEvents uiBarAttachments As DevExpress.XtraBars.Bar
    Private WithEvents uiBarManager As ToolbarManager
    Private WithEvents uiBarDockNote As DevExpress.XtraBars.StandaloneBarDockControl
    Private WithEvents uiBarNote As DevExpress.XtraBars.Bar
    Private WithEvents uiColumnAttachmentCreationDate As ComponentOwl.BetterListView.BetterListViewColumnHeader
    Private WithEvents uiColumnAttachmentDetails As ComponentOwl.BetterListView.BetterListViewColumnHeader
    Private WithEvents uiColumnAttachmentName As ComponentOwl.BetterListView.BetterListViewColumnHeader
    Private WithEvents uiColumnAttachmentType As ComponentOwl.BetterListView.BetterListViewColumnHeader
    ''' <summary>
    ''' A DevExpress PopupMenu shows only the links added to it, and each BarSubItem in it opens a
    ''' nested submenu when hovered.
    ''' </summary>
    Private WithEvents uiColumnsMenu As PopupMenu
    Private WithEvents uiColumnsMenuMore As DevExpress.XtraBars.BarSubItem
    Private WithEvents uiColumnsMenuOptions As DevExpress.XtraBars.BarSubItem

    Private WithEvents uiFormHeader As FormHeaderControl2
    Private WithEvents uiFutureDatesPresetsMenu As FutureDatesMenu
    Private WithEvents uiHighlightMenu As PopupMenu
    ''' <summary>
    ''' Setting Checked on a CheckBox from code raises CheckedChanged, so any handler bound with
    ''' Handles also runs while values are loaded into the form, not only on user clicks.
    ''' </summary>
    Private WithEvents uiInputBeforeDueReminder As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal and throws ArgumentOutOfRangeException when set outside
    ''' Minimum to Maximum, so clamp any stored advance before assigning it.
    ''' </summary>
    Private WithEvents uiInputBeforeDueReminderAdvance As System.Windows.Forms.NumericUpDown
    Private WithEvents uiInputBeforeStartReminder As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The same Minimum to Maximum limit described for the before-due advance field applies here,
    ''' since this is also a NumericUpDown holding a Decimal.
    ''' </summary>
    Private WithEvents uiInputBeforeStartReminderAdvance As System.Windows.Forms.NumericUpDown
    Private WithEvents uiInputEmailReminder As System.Windows.Forms.CheckBox
    Private WithEvents uiInputEmailReminderToAssignee As System.Windows.Forms.CheckBox
    Private WithEvents uiInputNote As NoteEditor
    Private WithEvents uiInputOnDueReminder As System.Windows.Forms.CheckBox
    Private WithEvents uiInputOnStartReminder As System.Windows.Forms.CheckBox
    Private WithEvents uiInputSimpleReminder As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' DateTimePicker.Value throws ArgumentOutOfRangeException outside MinDate to MaxDate, so a
    ''' stored reminder moment must be checked before it is shown here.
    ''' </summary>
    Private WithEvents uiInputSimpleReminderDate As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Even with only the time part shown, this DateTimePicker still holds a full DateTime and
    ''' enforces the same MinDate to MaxDate range as the date picker above.
    ''' </summary>
    Private WithEvents uiInputSimpleReminderTime As System.Windows.Forms.DateTimePicker

#End Region

End Class
