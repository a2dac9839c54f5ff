' Exposes the recurrence editor's settings as typed properties that read and write the WinForms
' input controls directly, so the controls themselves hold the state and no separate copy is kept.
' Getters convert raw control values into frequencies, actions, flags, dates and time spans, and
' setters push values back into the same controls. Two private read-only properties derive values
' from others: time selection depends on the chosen pattern and the hourly "from now" check box,
' and the effective start date depends on StartDateEnabled. Pattern treats an empty value
' specially by selecting the entry of _frequencyLabels whose first item is Nothing.
Imports System.ComponentModel
Imports Tellenia.Stdlw.Recurrences

''' <summary>
''' Editor for recurrences.
''' </summary>
Partial Friend Class RecurrenceEditor
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents so that handlers written with a Handles clause on any of these controls
    ''' are attached automatically whenever the field is assigned.
    ''' </summary>
    Private WithEvents uiInputEmailToAssignee As System.Windows.Forms.CheckBox
    Private WithEvents uiLabelPreview As LinkLabel
    Private WithEvents uiLabelEndDatePreview As Label
    Private WithEvents uiLabelStartDate As Label
    Private WithEvents uiInputEndDateEnabled As CheckBox
    Private WithEvents uiInputEmail As CheckBox
    Private WithEvents uiInputStartDate As System.Windows.Forms.DateTimePicker
    Private WithEvents uiLabelStartDatePreview As System.Windows.Forms.Label
    Private WithEvents uiInputEndDate As System.Windows.Forms.DateTimePicker
    Private WithEvents uiButtonStartDate As System.Windows.Forms.Button
    Private WithEvents uiButtonEndDate As System.Windows.Forms.Button
    Private WithEvents uiLayoutProperties As System.Windows.Forms.TableLayoutPanel
    Private WithEvents uiLabelTime As System.Windows.Forms.Label
    Private WithEvents uiButtonTime As System.Windows.Forms.Button
    Private WithEvents uiInputTime As System.Windows.Forms.DateTimePicker
    Private WithEvents uiLayoutPattern As System.Windows.Forms.TableLayoutPanel
    Private WithEvents uiInputPattern As System.Windows.Forms.ComboBox
    Private WithEvents uiPanelAfterDone As System.Windows.Forms.GroupBox
    Private WithEvents uiInputAfterDoneExcludeWeekend As System.Windows.Forms.CheckBox
    Private WithEvents uiInputAfterDoneInterval As System.Windows.Forms.NumericUpDown
    Private WithEvents uiPanelHourly As System.Windows.Forms.GroupBox
    Private WithEvents uiInputHourlyFromNowAndNextProgramStart As CheckBox
    Private WithEvents uiInputHourlyOnlyWhenRunning As System.Windows.Forms.CheckBox
    Private WithEvents uiInputHourlyDontOnWeekends As System.Windows.Forms.CheckBox
    Private WithEvents uiInputHourlyMinutes As System.Windows.Forms.NumericUpDown
    Private WithEvents uiPanelWeekly As System.Windows.Forms.GroupBox
    Private WithEvents uiInputWeeklySunday As System.Windows.Forms.CheckBox
    Private WithEvents uiInputWeeklySaturday As System.Windows.Forms.CheckBox
    Private WithEvents uiInputWeeklyFriday As System.Windows.Forms.CheckBox
    Private WithEvents uiInputWeeklyThursday As System.Windows.Forms.CheckBox
    Private WithEvents uiInputWeeklyWednesday As System.Windows.Forms.CheckBox
    Private WithEvents uiInputWeeklyTuesday As System.Windows.Forms.CheckBox
    Private WithEvents uiInputWeeklyMonday As System.Windows.Forms.CheckBox
    Private WithEvents uiInputWeeklyInterval As System.Windows.Forms.NumericUpDown
    Private WithEvents uiPanelMonthly As System.Windows.Forms.GroupBox
    Private WithEvents uiLabelMonthlyDays As System.Windows.Forms.Label
    Private WithEvents uiButtonMonthlySelectDays As System.Windows.Forms.Button
    Private WithEvents uiInputMonthlyInterval As System.Windows.Forms.NumericUpDown
    Private WithEvents uiPanelYearly As System.Windows.Forms.GroupBox
    Private WithEvents uiLabelYearlyDay As System.Windows.Forms.Label
    Private WithEvents uiInputYearlyMonth As DefaultValueComboBox
    Private WithEvents uiPanelMonthlyOn As System.Windows.Forms.GroupBox
    Private WithEvents uiInputMonthlyOnDayOrder As DefaultValueComboBox
    Private WithEvents uiInputMonthlyOnInterval As System.Windows.Forms.NumericUpDown
    Private WithEvents uiInputMonthlyOnWeekday As DefaultValueComboBox
    Private WithEvents uiPanelYearlyOn As GroupBox
    Private WithEvents uiInputYearlyOnMonth As DefaultValueComboBox
    Private WithEvents uiInputYearlyOnDayOrder As DefaultValueComboBox
    Private WithEvents uiInputYearlyOnWeekday As DefaultValueComboBox
    Private WithEvents uiPanelDaily As GroupBox
    Private WithEvents uiInputDailyExcludeWeekend As CheckBox
    Private WithEvents uiInputDailyInterval As NumericUpDown
    Private WithEvents uiLayoutMain As TableLayoutPanel
    Private WithEvents uiToolTipBank As ToolTipExtender
    Private WithEvents uiLabelAction As Label

#Region "Public properties"
    <DefaultValue(False)> _
    Public Property ShowPromo As Boolean
        Get
            Return _showPromo
        End Get
        Set(value As Boolean)
            ' This setter does not assign _showPromo itself; it hands the value to
            ' UpdateShowPromo, and the getter returns whatever that backing field holds.
            Me.UpdateShowPromo(value)
        End Set
    End Property

    ''' <summary>
    '''   Returns/sets the <see cref="ToolTip">Tooltip</see> control to be used
    '''   to show the tooltips.
    ''' </summary>
    <DefaultValue(GetType(ToolTip), Nothing)> _
    Public Property ToolTipProvider As ToolTip
        Get
            ' The provider is kept by uiToolTipBank, so reading and writing here always goes
            ' through that extender rather than a field of this class.
            Return Me.uiToolTipBank.Provider
        End Get
        Set(value As ToolTip)
            Me.uiToolTipBank.Provider = value
        End Set
    End Property

    ''' <summary>
    '''  Returns/Sets the recurrence pattern selected.
    ''' </summary>
    <DefaultValue(GetType(Nullable(Of RecurrenceFrequency)), Nothing)> _
    Public Property Pattern As Nullable(Of RecurrenceFrequency)
        Get
            Dim itemValue = Me.uiInputPattern.SelectedValue
            ' SelectedValue is Nothing when no item is selected or the selected item's value is
            ' Nothing, and both cases map to an empty pattern.
            If (itemValue Is Nothing) Then
                Return Nothing
            Else
                ' Unboxes the selected value back into the nullable frequency type that the combo
                ' items carry.
                Return CType(itemValue, Nullable(Of RecurrenceFrequency))
            End If
        End Get
        Set(ByVal value As Nullable(Of RecurrenceFrequency))
            If (Not value.HasValue) Then
                ' First throws InvalidOperationException if _frequencyLabels has no entry whose
                ' first item is Nothing, so that entry must always be present.
                Dim nothingpattern = _frequencyLabels.First(Function(x) x.Item1 Is Nothing)
                ' Selects by position, which requires the combo box items to be in the same order
                ' as _frequencyLabels.
                Me.uiInputPattern.SelectedIndex = _frequencyLabels.IndexOf(nothingpattern)
            Else
                Me.uiInputPattern.SelectedValue = value
            End If
        End Set
    End Property


    ''' <summary>
    '''  Returns/Sets the action selected.
    ''' </summary>
    <DefaultValue(0)> _
    Public Property Action As RecurrenceAction
        Get
            ' Converting Nothing to the enum yields its zero value, so an empty selection reads as
            ' the action with value 0, matching the DefaultValue attribute.
            Return CType(Me.uiInputAction.SelectedValue, _
                         RecurrenceAction)
        End Get
        Set
            Me.uiInputAction.SelectedValue = Value
        End Set
    End Property


    ''' <summary>
    '''  Returns/Sets an email notification should be created.
    ''' </summary>
    <DefaultValue(False)> _
    Public Property EmailNotification As Boolean
        Get
            Return Me.uiInputEmail.Checked
        End Get
        Set
            Me.uiInputEmail.Checked = Value
        End Set
    End Property


    ''' <summary>
    '''  Returns/Sets an email notification should be sent to assignee.
    ''' </summary>
    <DefaultValue(False)> _
    Public Property EmailNotificationToAssignee As Boolean
        Get
            Return Me.uiInputEmailToAssignee.Checked
        End Get
        Set
            Me.uiInputEmailToAssignee.Checked = Value
        End Set
    End Property


    ''' <summary>
    '''  Returns/Sets the time in the day the recurrence pattern should run.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property TimeOfDay As TimeSpan
        Get
            ' Only the time part of the picker's value is returned; its date part is ignored.
            Return CType(Me.uiInputTime.Value,  _
                         Date).TimeOfDay
        End Get
        Set
            ' The span is added to today's date, so 14:30 becomes today at 14:30; a span of 1 day
            ' 2 hours becomes tomorrow at 02:00 and reads back as 02:00.
            Me.uiInputTime.Value = _
            Date.Now.Date.Add(Value)
        End Set
    End Property


    ''' <summary>
    '''  Returns if time selection is available.
    ''' </summary>
    Private ReadOnly Property TimeOfDayEnabled As Boolean
        Get
            ' Time is only meaningful for patterns that run at a fixed clock time, so an empty
            ' pattern disables it.
            Dim frequency = Me.Pattern
            If Not frequency.HasValue Then
                Return False
            End If
            Select Case frequency
                ' AfterDone recurrences are timed from completion, so no clock time applies.
                Case RecurrenceFrequency.AfterDone

                    Return False

                Case RecurrenceFrequency.Hourly

                    ' When the hourly pattern counts from now and the next program start, it has
                    ' no fixed time; otherwise time selection is available.
                    Return Not (Me.uiInputHourlyFromNowAndNextProgramStart.Checked)

                Case Else

                    ' Every other frequency, such as daily or weekly, uses the chosen time of day.
                    Return True

            End Select
        End Get
    End Property


    ''' <summary>
    '''  Returns/Sets the date the recurrence starts.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property StartDate As Date
        Get
            ' The picker's time part is dropped, so 5 March at 16:00 reads as 5 March at midnight.
            Return Me.uiInputStartDate.Value.Date
        End Get
        Set(value As Date)
            ' Storing only the date keeps the getter's result independent of any time in the
            ' passed value.
            Me.uiInputStartDate.Value = value.Date
        End Set
    End Property


    ''' <summary>
    '''  Returns the start date if it is enabled.
    ''' </summary>
    Private ReadOnly Property StartDateEffective As Nullable(Of Date)
        Get
            ' When the start date is disabled this returns Nothing, letting callers tell "no start
            ' date" apart from the picker's current date.
            If Me.StartDateEnabled Then
                Return Me.StartDate
            End If
            Return Nothing
        End Get
    End Property
#End Region
End Class
