Imports System.Windows.Forms
Imports Tellenia.Stdlw.Recurrences

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class RecurrenceEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents uiInputAction As System.Windows.Forms.ComboBox
    Friend WithEvents uiInputHourlyHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents uiInputYearlyDay As System.Windows.Forms.NumericUpDown

    Private _lastStartDate As Nullable(Of Date)
    Private _weekdayCheckBoxes As UnitValueMap(Of CheckBox, DayOfWeek, RecurrenceWeekday)
    Private _presenter As RecurrencePresenter
    Private _recurrenceSettings As RecurrenceEntity
    Private _lastEndDate As Nullable(Of Date)
    Private ReadOnly _localizer As AppSettings

End Class
