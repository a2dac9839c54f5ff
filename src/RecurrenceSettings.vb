Imports System.Globalization

''' <summary>
''' The settings kept in the database: the one record of the settings table (SettingsEntity), with
''' the defaults for new tasks, the recurrence options and the work time. Every setter counts its
''' column as changed before it stores the value. The work time and hours per work day are kept as
''' ticks; where they were never set (zero), the Effective properties give 9:00 to 17:00 and eight
''' hours. Instances come from CreateNew, FromRow and Copy.
''' </summary>
Friend Class RecurrenceSettings
	Inherits EntityBase

	''' <summary>Which to-do list new tasks go to. The numbers are stored, so they must not change.</summary>
	Public Enum eNewTasksToDoListMode
		CurrentlySelectedToDoList = 0
		SpecificToDoList = 1
	End Enum

	''' <summary>The work time used while none is set.</summary>
	Private Shared ReadOnly DefaultWorkTimeStart As TimeSpan = TimeSpan.FromHours(9)
	Private Shared ReadOnly DefaultWorkTimeEnd As TimeSpan = TimeSpan.FromHours(17)
	''' <summary>The hours per work day used while none are set.</summary>
	Private Shared ReadOnly DefaultHoursPerWorkDay As TimeSpan = TimeSpan.FromHours(8)

	''' <summary>The columns of the settings table, in stored order.</summary>
	Private Shared ReadOnly SettingsColumns As IList(Of IColumn) = New List(Of IColumn) From {
		SettingsEntity.ColumnDefinitions.Guid, SettingsEntity.ColumnDefinitions.EmailTemplateBody, SettingsEntity.ColumnDefinitions.EmailTemplateSubject,
		SettingsEntity.ColumnDefinitions.EmailLastBcc, SettingsEntity.ColumnDefinitions.DefaultPriorityGuid, SettingsEntity.ColumnDefinitions.DefaultTimeEstimate,
		SettingsEntity.ColumnDefinitions.DefaultStatusGuid, SettingsEntity.ColumnDefinitions.CheckedStatusGuid, SettingsEntity.ColumnDefinitions.UncheckedStatusGuid,
		SettingsEntity.ColumnDefinitions.DefaultContactGuid, SettingsEntity.ColumnDefinitions.DefaultToDoListMode, SettingsEntity.ColumnDefinitions.DefaultToDoListGuid,
		SettingsEntity.ColumnDefinitions.LastToDoListGuid, SettingsEntity.ColumnDefinitions.UseDefaultToDoListForTasksAddedGloballySettings,
		SettingsEntity.ColumnDefinitions.DefaultToDoListForTasksAddedGloballyMode, SettingsEntity.ColumnDefinitions.DefaultToDoListForTasksAddedGloballyGuid,
		SettingsEntity.ColumnDefinitions.LastTreeGuid, SettingsEntity.ColumnDefinitions.LastFilterGuid, SettingsEntity.ColumnDefinitions.DefaultTypeGuid,
		SettingsEntity.ColumnDefinitions.LastTypeGuid, SettingsEntity.ColumnDefinitions.DefaultTypeIsLast, SettingsEntity.ColumnDefinitions.DefaultContextGuid,
		SettingsEntity.ColumnDefinitions.LastContextGuid, SettingsEntity.ColumnDefinitions.DefaultContextIsLast, SettingsEntity.ColumnDefinitions.SortList,
		SettingsEntity.ColumnDefinitions.TreeAutoSort, SettingsEntity.ColumnDefinitions.TransactionStartUtcTime, SettingsEntity.ColumnDefinitions.PrintStep3FilterGuid,
		SettingsEntity.ColumnDefinitions.FindTasksFilterGuid, SettingsEntity.ColumnDefinitions.RecurrenceSetStartDate, SettingsEntity.ColumnDefinitions.RecurrenceSetDueDateMode,
		SettingsEntity.ColumnDefinitions.RecurrenceClearCompletionDate, SettingsEntity.ColumnDefinitions.RecurrenceClearPercentDone,
		SettingsEntity.ColumnDefinitions.RecurrenceClearTimeSpent, SettingsEntity.ColumnDefinitions.RecurrenceDoNotApplyForJustRemindMe,
		SettingsEntity.ColumnDefinitions.RecurrenceDoNotApplyForSubtasks, SettingsEntity.ColumnDefinitions.RecurrenceApplyImmediate,
		SettingsEntity.ColumnDefinitions.WorkTimeStartTicks, SettingsEntity.ColumnDefinitions.WorkTimeEndTicks, SettingsEntity.ColumnDefinitions.HoursPerWorkDayTicks,
		SettingsEntity.ColumnDefinitions.WeekRule}.AsReadOnly()

	Private _values As RecordValues

	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
		Me._values = New RecordValues(SettingsColumns)
	End Sub

#Region "Table"

	Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
		Get
			Return Me.Repository.Settings.AbstractTable
		End Get
	End Property

	Public Overrides ReadOnly Property Guid As System.Guid
		Get
			Return CType(Me._values(SettingsEntity.ColumnDefinitions.Guid), System.Guid)
		End Get
	End Property

	Protected Overrides Function GetValue(ByVal column As Integer) As Object
		Return Me._values(column)
	End Function

	Protected Overrides Sub SetValue(ByVal column As Integer, ByVal value As Object)
		Me._values(column) = value
	End Sub

	''' <summary>Counts the column as changed, then stores the value.</summary>
	Private Sub Store(ByVal column As IColumn, ByVal value As Object)
		Me.SetValueInEditScope(column)
		Me._values(column) = value
	End Sub

	''' <summary>The value of a settings column by its number; setting it counts the column as changed.</summary>
	Friend Property Value(ByVal column As SettingsEntity.ColumnIndex) As Object
		Get
			Return Me._values(SettingsColumns(column))
		End Get
		Set(ByVal value As Object)
			Me.Store(SettingsColumns(column), value)
		End Set
	End Property

	Private Function Flag(ByVal column As IColumn) As Boolean
		Return CBool(Me._values(column))
	End Function

	Private Function Ticks(ByVal column As IColumn) As TimeSpan
		Return TimeSpan.FromTicks(CLng(Me._values(column)))
	End Function

#End Region

#Region "New tasks"

	''' <summary>The priority new tasks get.</summary>
	Public Property DefaultPriorityGuid As System.Guid
		Get
			Return CType(Me._values(SettingsEntity.ColumnDefinitions.DefaultPriorityGuid), System.Guid)
		End Get
		Set(ByVal value As System.Guid)
			Me.Store(SettingsEntity.ColumnDefinitions.DefaultPriorityGuid, value)
		End Set
	End Property

	''' <summary>True when tasks added through the global hotkey go to the list the new-task settings name.</summary>
	Public ReadOnly Property UseDefaultToDoListForTasksAddedGloballySettings As Boolean
		Get
			Return Me.Flag(SettingsEntity.ColumnDefinitions.UseDefaultToDoListForTasksAddedGloballySettings)
		End Get
	End Property

#End Region

#Region "Recurrence"

	''' <summary>True when a recurring task's start date is set for its next occurrence.</summary>
	Public Property RecurrenceSetStartDate As Boolean
		Get
			Return Me.Flag(SettingsEntity.ColumnDefinitions.RecurrenceSetStartDate)
		End Get
		Set(ByVal value As Boolean)
			Me.Store(SettingsEntity.ColumnDefinitions.RecurrenceSetStartDate, value)
		End Set
	End Property

	''' <summary>True when a recurring task's completion date is cleared for its next occurrence.</summary>
	Public Property RecurrenceClearCompletionDate As Boolean
		Get
			Return Me.Flag(SettingsEntity.ColumnDefinitions.RecurrenceClearCompletionDate)
		End Get
		Set(ByVal value As Boolean)
			Me.Store(SettingsEntity.ColumnDefinitions.RecurrenceClearCompletionDate, value)
		End Set
	End Property

	''' <summary>True when a recurring task's percent done is cleared for its next occurrence.</summary>
	Public Property RecurrenceClearPercentDone As Boolean
		Get
			Return Me.Flag(SettingsEntity.ColumnDefinitions.RecurrenceClearPercentDone)
		End Get
		Set(ByVal value As Boolean)
			Me.Store(SettingsEntity.ColumnDefinitions.RecurrenceClearPercentDone, value)
		End Set
	End Property

	''' <summary>True when a recurring task's time spent is cleared for its next occurrence.</summary>
	Public Property RecurrenceClearTimeSpent As Boolean
		Get
			Return Me.Flag(SettingsEntity.ColumnDefinitions.RecurrenceClearTimeSpent)
		End Get
		Set(ByVal value As Boolean)
			Me.Store(SettingsEntity.ColumnDefinitions.RecurrenceClearTimeSpent, value)
		End Set
	End Property

	''' <summary>True when a recurrence that only reminds does not apply to the occurrence.</summary>
	Public Property RecurrenceDoNotApplyForJustRemindMe As Boolean
		Get
			Return Me.Flag(SettingsEntity.ColumnDefinitions.RecurrenceDoNotApplyForJustRemindMe)
		End Get
		Set(ByVal value As Boolean)
			Me.Store(SettingsEntity.ColumnDefinitions.RecurrenceDoNotApplyForJustRemindMe, value)
		End Set
	End Property

	''' <summary>True when a recurrence does not apply to subtasks.</summary>
	Public Property RecurrenceDoNotApplyForSubtasks As Boolean
		Get
			Return Me.Flag(SettingsEntity.ColumnDefinitions.RecurrenceDoNotApplyForSubtasks)
		End Get
		Set(ByVal value As Boolean)
			Me.Store(SettingsEntity.ColumnDefinitions.RecurrenceDoNotApplyForSubtasks, value)
		End Set
	End Property

	''' <summary>True when a recurrence applies as soon as the task is done.</summary>
	Public Property RecurrenceApplyImmediate As Boolean
		Get
			Return Me.Flag(SettingsEntity.ColumnDefinitions.RecurrenceApplyImmediate)
		End Get
		Set(ByVal value As Boolean)
			Me.Store(SettingsEntity.ColumnDefinitions.RecurrenceApplyImmediate, value)
		End Set
	End Property

#End Region

#Region "Work time"

	''' <summary>When the work day starts (kept as ticks; zero while not set).</summary>
	Public Property WorkTimeStart As TimeSpan
		Get
			Return Me.Ticks(SettingsEntity.ColumnDefinitions.WorkTimeStartTicks)
		End Get
		Set(ByVal value As TimeSpan)
			Me.Store(SettingsEntity.ColumnDefinitions.WorkTimeStartTicks, value.Ticks)
		End Set
	End Property

	''' <summary>When the work day ends (kept as ticks; zero while not set).</summary>
	Public Property WorkTimeEnd As TimeSpan
		Get
			Return Me.Ticks(SettingsEntity.ColumnDefinitions.WorkTimeEndTicks)
		End Get
		Set(ByVal value As TimeSpan)
			Me.Store(SettingsEntity.ColumnDefinitions.WorkTimeEndTicks, value.Ticks)
		End Set
	End Property

	''' <summary>The work day in use: the stored one, or 9:00 to 17:00 while none is set.</summary>
	Public ReadOnly Property WorkTimeEffective As (Start As TimeSpan, [End] As TimeSpan)
		Get
			If Me.WorkTimeStart = TimeSpan.Zero AndAlso Me.WorkTimeEnd = TimeSpan.Zero Then Return (DefaultWorkTimeStart, DefaultWorkTimeEnd)
			Return (Me.WorkTimeStart, Me.WorkTimeEnd)
		End Get
	End Property

	''' <summary>How long a work day is (kept as ticks; zero while not set).</summary>
	Public Property HoursPerWorkDay As TimeSpan
		Get
			Return Me.Ticks(SettingsEntity.ColumnDefinitions.HoursPerWorkDayTicks)
		End Get
		Set(ByVal value As TimeSpan)
			Me.Store(SettingsEntity.ColumnDefinitions.HoursPerWorkDayTicks, value.Ticks)
		End Set
	End Property

	''' <summary>The length of a work day in use: the stored one, or eight hours while none is set.</summary>
	Public ReadOnly Property HoursPerWorkDayEffective As TimeSpan
		Get
			If Me.HoursPerWorkDay = TimeSpan.Zero Then Return DefaultHoursPerWorkDay
			Return Me.HoursPerWorkDay
		End Get
	End Property

	''' <summary>How the first week of a year is counted; Nothing for the culture's own rule.</summary>
	Public Property WeekRule As CalendarWeekRule?
		Get
			Dim value As Object = Me._values(SettingsEntity.ColumnDefinitions.WeekRule)
			If value Is Nothing Then Return Nothing
			Return CType(CInt(value), CalendarWeekRule)
		End Get
		Set(ByVal value As CalendarWeekRule?)
			Me.Store(SettingsEntity.ColumnDefinitions.WeekRule, value)
		End Set
	End Property

#End Region

#Region "Instances"

	''' <summary>A new settings record with a new key, marked as new.</summary>
	Public Shared Function CreateNew(ByVal context As ConnectionContext) As RecurrenceSettings
		Dim item As New RecurrenceSettings(context)
		item.RegisterNew()
		Return item
	End Function

	''' <summary>The settings a stored row holds.</summary>
	Public Shared Function FromRow(ByVal context As ConnectionContext, ByVal row As DataRow) As RecurrenceSettings
		Dim item As New RecurrenceSettings(context)
		item._values.Load(row, SettingsColumns)
		Return item
	End Function

	''' <summary>A copy of the settings, made as the options say.</summary>
	Public Overloads Shared Function Copy(ByVal context As ConnectionContext, ByVal source As RecurrenceSettings, Optional ByVal options As CopyOptions = CopyOptions.None) As RecurrenceSettings
		ArgumentGuard.c(source, StringTable.a(52021))
		Dim item As New RecurrenceSettings(context)
		item._values = source._values.Copy()
		item.CloneInternal(options, source)
		Return item
	End Function

	Protected Overrides Function CloneWithMode(ByVal flags As CopyOptions) As FilterRecord
		Return RecurrenceSettings.Copy(Me.Repository, Me, flags)
	End Function

#End Region

End Class
