' Declares the designer-side half of a partial form class derived from OptionsFormBase. It holds
' the task editor control, toolbar buttons for adding attachments, bar dock controls, and private
' state for the edited task, reminder pickers and helper objects. Its only behavior is disposal,
' which releases the designer component container and then hands off to the base form.
Option Explicit On
Option Infer Off
Option Strict On

Imports ComponentOwl.BetterListView
Imports DevExpress.XtraBars
Imports Tellenia.Stdlw.Reminders

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class TaskEditorForm
    Inherits OptionsFormBase
    Implements IDialogLayout, IActionPanel

    ''' <summary>
    ''' Container that owns designer-created components; Dispose releases it only when it is
    ''' non-null.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to this control's events, and
    ''' assigning a new control to the field moves those bindings to it.
    ''' </summary>
    Friend WithEvents uiTaskEditor As TaskEditor
    '»
    '» Notes
    '»
    '»
    '» Attachments
    '»
    Friend WithEvents attachBarAddFile As BarButton
    Friend WithEvents attachBarAddFolder As BarButton
    Friend WithEvents attachBarAddEmail As BarButton
    Friend WithEvents attachBarAddWebsite As BarButton
    Friend WithEvents attachBarPaste As BarButton
    Friend WithEvents attachBarViewMode As BarSubMenu

    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl

    Private _taskRecord As TaskItem2
    Private _isLoading As Boolean
    Private _lastChangedAt As System.DateTime
    Private _simpleReminderDatePicker As System.Windows.Forms.DateTimePicker
    Private _simpleReminderTimePicker As System.Windows.Forms.DateTimePicker
    Private _reminderTimeline As ReminderTimeline

    Friend _editorController As NotesHelper
    Private _dataService As AttachmentsHelper
    Private _attachmentService As AttachmentService

    Private ReadOnly _localizer As Localizer
    Private ReadOnly _resourceProvider As ResourceProvider
    Private ReadOnly _dateFormatter As DateFormatter
    Private ReadOnly _reminderScheduler As ReminderScheduler
    Private ReadOnly _reminderFactory As ReminderFactory
    Private ReadOnly _clockProvider As ClockProvider
    Private ReadOnly _clipboardService As FilteredTaskCollection
    Private ReadOnly _spellCheckService As SpellCheckService
    Private ReadOnly _reminderOptions As ReminderOptions
    Private ReadOnly _presetsProvider As TaskColumnFormatter
    Private ReadOnly _languageService As TreeModel
    Private ReadOnly _reminderPresenter As ModelKind
    Private ReadOnly _applicationSettings As ApplicationSettings
    Private ReadOnly _taskTypeRegistry As AppSettings
    ''' <summary>
    ''' Nullable, so "no selection" is the absence of a value rather than any particular Guid.
    ''' </summary>
    Private _selectedAttachmentId As System.Nullable(Of Guid)
    Private _selectedTaskId As System.Nullable(Of Guid)
    ''' <summary>
    ''' ReadOnly fixes only the dictionary reference; entries can still be added or replaced.
    ''' </summary>
    Private ReadOnly _reminderHandlers As Dictionary(Of ReminderType, Assignee)
    Private _formSize As System.Drawing.Size
    Private _isDirty As Boolean
    ''' <summary>
    ''' Nullable, so a missing reminder time is represented as no value rather than a sentinel date.
    ''' </summary>
    Private _reminderAt As System.Nullable(Of System.DateTime)
    Private _reminderStartAt As System.Nullable(Of System.DateTime)
    Private _isReadOnly As Boolean

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Finally ensures MyBase.Dispose runs even if disposing the container throws.
        Try
            ' When disposing is False, the container is left alone, so managed components are
            ' released only on an explicit Dispose call.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
