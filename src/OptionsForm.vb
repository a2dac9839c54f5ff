' Declares the controls and values of an options dialog whose settings cover sticky notes,
' recurring task due dates, the mini toolbar and a sticky-note hotkey. Each control is a
' WithEvents field, so handler methods can bind to its events through Handles clauses, and
' assigning a new control to a field moves those bindings to it. Font and spacing constants are
' kept alongside for layout.
Imports ComponentOwl.BetterListView

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class OptionsForm
    Inherits OptionsFormBase

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents btnStickyNotesDefaults As System.Windows.Forms.Button
    Friend WithEvents lblStickyNotesColorBox As System.Windows.Forms.Label
    Friend WithEvents lblStickyNotesDefaultTransparency As System.Windows.Forms.Label
    Friend WithEvents lblStickyNotesDefaultBackColor As System.Windows.Forms.Label
    Friend WithEvents ncmbStickyNotesDefaultTransparency As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkStickyNotesAlwaysOnTopByDefault As System.Windows.Forms.CheckBox
    Friend WithEvents lblLineStickyNotesSeparator As System.Windows.Forms.Label
    Friend WithEvents chkStickyNotesShowTaskNotesByDefault As System.Windows.Forms.CheckBox
    Friend WithEvents btnStickyNotesApplyToAllExisting As System.Windows.Forms.Button
    Friend WithEvents chkStickyNotesColorBasedOnPriority As System.Windows.Forms.CheckBox
    Friend WithEvents gpStickyNotesAppearance2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLineStickyNotesSeparator2 As System.Windows.Forms.Label
    Friend WithEvents gpStickyNotesBehavior As System.Windows.Forms.GroupBox
    Friend WithEvents lblStickyNotesWhenISetTaskWithStickyNoteDone As System.Windows.Forms.Label
    Friend WithEvents cmbStickyNotesWhenISetTaskWithStickyNoteAsDone As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' These four radio buttons choose how a recurring task's due date is set; if they share one
    ''' parent container they are mutually exclusive, so checking one unchecks the others.
    ''' </summary>
    Friend WithEvents rbRecurrenceDueDateNoChange As System.Windows.Forms.RadioButton
    Friend WithEvents rbRecurrenceDueDateNextRecurrence As System.Windows.Forms.RadioButton
    Friend WithEvents rbRecurrenceDueDateCurrentDate As System.Windows.Forms.RadioButton
    Friend WithEvents chkRecurrenceRecurImmediately As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotesPagesLayoutDefaultForMemos As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableMiniToolbar As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseStickyNotesHotkey As System.Windows.Forms.CheckBox
    Friend WithEvents cmbStickyNotesHotkeyModifiers As System.Windows.Forms.ComboBox
    Friend WithEvents lblStickyNotesHotkeyAnd As System.Windows.Forms.Label
    Friend WithEvents cmbStickyNotesHotkey As System.Windows.Forms.ComboBox
    Friend WithEvents chkUseDueDateRemindersByDefault As System.Windows.Forms.CheckBox
    Friend WithEvents rbRecurrenceDueDatePreserveDuration As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel

    ''' <summary>
    ''' This is per-instance state, unlike the shared item declared below, which every instance of
    ''' this class sees as one value.
    ''' </summary>
    Private _pendingItem As BetterListViewItem
    Private _optionsGroup As GroupBox

    '*******************************************************************************
    ' **  STATIC                                                                  **
    '*******************************************************************************
    Public Shared _sharedItem As BetterListViewItem

    ''' <summary>
    ''' Public constants are copied into calling code at compile time, so a changed value reaches
    ''' other assemblies only once they are rebuilt.
    ''' </summary>
    Public Const DefaultFontFamily As String = "Tahoma"
    Public Const DefaultFontName As String = "Tahoma"
    Public Const DefaultFontSize As Single = 9
    ''' <summary>
    ''' This exceeds DefaultFontSize by 0.75: 9.75 versus 9.
    ''' </summary>
    Public Const LargeFontSize As Single = 9.75
    ''' <summary>
    ''' Being private, this constant is visible only within this class, unlike the public font
    ''' constants above.
    ''' </summary>
    Private Const SpacingPixels As Integer = 5

    ' General Variables

End Class
