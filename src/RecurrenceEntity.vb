Imports Tellenia.Stdlw.Recurrences

''' <summary>
''' The recurrence of a task: one record of the recurrences table (RecurrenceTable), with its
''' schedule and what happens when an occurrence comes (Action, and whether e-mail is sent).
''' Every setter counts its column as changed before it stores the value. Instances come from the
''' three GetInstance overloads: new, from a stored row, and copy.
''' </summary>
Friend Class RecurrenceEntity
	Inherits EntityBase

	''' <summary>The columns of the recurrences table, in stored order.</summary>
	Private Shared ReadOnly RecurrenceColumnList As IList(Of IColumn) = New List(Of IColumn) From {
		RecurrenceTable.RecurrenceColumns.Guid, RecurrenceTable.RecurrenceColumns.Frequency, RecurrenceTable.RecurrenceColumns.Interval,
		RecurrenceTable.RecurrenceColumns.Mode, RecurrenceTable.RecurrenceColumns.ExcludeWeekends, RecurrenceTable.RecurrenceColumns.DaysList,
		RecurrenceTable.RecurrenceColumns.DayOrder, RecurrenceTable.RecurrenceColumns.Weekday, RecurrenceTable.RecurrenceColumns.Month,
		RecurrenceTable.RecurrenceColumns.CreationDate, RecurrenceTable.RecurrenceColumns.TimeOfDay, RecurrenceTable.RecurrenceColumns.OriginalStartDate,
		RecurrenceTable.RecurrenceColumns.StartDate, RecurrenceTable.RecurrenceColumns.EndDate, RecurrenceTable.RecurrenceColumns.LastOccurrenceDate,
		RecurrenceTable.RecurrenceColumns.ProcessedToDate, RecurrenceTable.RecurrenceColumns.NotificationsProcessedToDate,
		RecurrenceTable.RecurrenceColumns.TaskGuid, RecurrenceTable.RecurrenceColumns.Action, RecurrenceTable.RecurrenceColumns.EmailNotification,
		RecurrenceTable.RecurrenceColumns.EmailNotificationToAssignee, RecurrenceTable.RecurrenceColumns.Trashed}.AsReadOnly()

	Private _values As RecordValues

	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
		Me._values = New RecordValues(RecurrenceColumnList)
	End Sub

	Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
		Get
			Return Me.Repository.Recurrences.AbstractTable
		End Get
	End Property

	Public Overrides ReadOnly Property Guid As System.Guid
		Get
			Return CType(Me._values(RecurrenceTable.RecurrenceColumns.Guid), System.Guid)
		End Get
	End Property

	''' <summary>What happens to the task when an occurrence comes.</summary>
	Public Property Action As RecurrenceAction
		Get
			Return CType(CInt(Me._values(RecurrenceTable.RecurrenceColumns.Action)), RecurrenceAction)
		End Get
		Set(ByVal value As RecurrenceAction)
			Me.Store(RecurrenceTable.RecurrenceColumns.Action, value)
		End Set
	End Property

	''' <summary>True when an occurrence is announced by e-mail.</summary>
	Public Property EmailNotification As Boolean
		Get
			Return CBool(Me._values(RecurrenceTable.RecurrenceColumns.EmailNotification))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(RecurrenceTable.RecurrenceColumns.EmailNotification, value)
		End Set
	End Property

	''' <summary>True when an occurrence is announced by e-mail to the task's assignees.</summary>
	Public Property EmailNotificationToAssignee As Boolean
		Get
			Return CBool(Me._values(RecurrenceTable.RecurrenceColumns.EmailNotificationToAssignee))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(RecurrenceTable.RecurrenceColumns.EmailNotificationToAssignee, value)
		End Set
	End Property

	Protected Overrides Property IsTrashedInternal As Boolean
		Get
			Return CBool(Me._values(RecurrenceTable.RecurrenceColumns.Trashed))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(RecurrenceTable.RecurrenceColumns.Trashed, value)
		End Set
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

	''' <summary>A new recurrence with a new key, created now, marked as new.</summary>
	Public Shared Function GetInstance(ByVal context As ConnectionContext) As RecurrenceEntity
		Dim item As New RecurrenceEntity(context)
		item._values(RecurrenceTable.RecurrenceColumns.CreationDate) = Date.Now
		item.RegisterNew()
		Return item
	End Function

	''' <summary>The recurrence a stored row holds.</summary>
	Public Shared Function GetInstance(ByVal context As ConnectionContext, ByVal row As DataRow) As RecurrenceEntity
		Dim item As New RecurrenceEntity(context)
		item._values.Load(row, RecurrenceColumnList)
		Return item
	End Function

	''' <summary>A copy of the recurrence, made as the options say.</summary>
	Public Shared Function GetInstance(ByVal context As ConnectionContext, ByVal source As RecurrenceEntity, ByVal options As CopyOptions) As RecurrenceEntity
		ArgumentGuard.c(source, StringTable.a(52021))
		Dim item As New RecurrenceEntity(context)
		item._values = source._values.Copy()
		item.CloneInternal(options, source)
		Return item
	End Function

	Protected Overrides Function CloneWithMode(ByVal flags As CopyOptions) As FilterRecord
		Return RecurrenceEntity.GetInstance(Me.Repository, Me, flags)
	End Function

End Class
