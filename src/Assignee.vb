Imports Tellenia.Stdlw.Reminders

''' <summary>
''' A reminder of a task: one record of the reminders table (ReminderStore), of a kind (Type: at a
''' set moment, on or before the start or due date, on a recurrence) with the moment it fires
''' (DateTime) where the kind has one. Every setter counts its column as changed before it stores
''' the value. Instances come from Create, FromRecord and CopyFrom.
''' </summary>
Friend Class Assignee
	Inherits EntityBase

	Private _values As RecordValues

	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
		Me._values = New RecordValues(ReminderStore.ColumnList)
	End Sub

	Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
		Get
			Return Me.Repository.Reminders.AbstractTable
		End Get
	End Property

	Public Overrides ReadOnly Property Guid As System.Guid
		Get
			Return CType(Me._values(ReminderStore.ColumnDefinitions.Guid), System.Guid)
		End Get
	End Property

	''' <summary>The task the reminder is for.</summary>
	Public Property TaskGuid As System.Guid
		Get
			Return CType(Me._values(ReminderStore.ColumnDefinitions.TaskGuid), System.Guid)
		End Get
		Set(ByVal value As System.Guid)
			Me.Store(ReminderStore.ColumnDefinitions.TaskGuid, value)
		End Set
	End Property

	''' <summary>The kind of reminder.</summary>
	Public Property Type As ReminderType
		Get
			Return CType(CInt(Me._values(ReminderStore.ColumnDefinitions.Type)), ReminderType)
		End Get
		Set(ByVal value As ReminderType)
			Me.Store(ReminderStore.ColumnDefinitions.Type, CInt(value))
		End Set
	End Property

	''' <summary>The moment the reminder fires; Nothing for kinds that follow the task's dates.</summary>
	Public Property DateTime As Date?
		Get
			Return CType(Me._values(ReminderStore.ColumnDefinitions.DateTime), Date?)
		End Get
		Set(ByVal value As Date?)
			Me.Store(ReminderStore.ColumnDefinitions.DateTime, value)
		End Set
	End Property

	''' <summary>When the reminder was made.</summary>
	Public Property CreationDate As Date
		Get
			Return CDate(Me._values(ReminderStore.ColumnDefinitions.CreationDate))
		End Get
		Set(ByVal value As Date)
			Me.Store(ReminderStore.ColumnDefinitions.CreationDate, value)
		End Set
	End Property

	Protected Overrides Property IsTrashedInternal As Boolean
		Get
			Return CBool(Me._values(ReminderStore.ColumnDefinitions.Trashed))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(ReminderStore.ColumnDefinitions.Trashed, value)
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

	''' <summary>A new reminder with a new key, made now, marked as new.</summary>
	Public Shared Function Create(ByVal context As ConnectionContext) As Assignee
		Dim item As New Assignee(context)
		item._values(ReminderStore.ColumnDefinitions.CreationDate) = Date.Now
		item.RegisterNew()
		Return item
	End Function

	''' <summary>The reminder a stored row holds.</summary>
	Public Shared Function FromRecord(ByVal context As ConnectionContext, ByVal row As DataRow) As Assignee
		Dim item As New Assignee(context)
		item._values.Load(row, ReminderStore.ColumnList)
		Return item
	End Function

	''' <summary>A copy of the reminder, made as the options say.</summary>
	Public Shared Function CopyFrom(ByVal context As ConnectionContext, ByVal source As Assignee, Optional ByVal options As CopyOptions = CopyOptions.None) As Assignee
		ArgumentGuard.c(source, StringTable.a(52021))
		Dim item As New Assignee(context)
		item._values = source._values.Copy()
		item.CloneInternal(options, source)
		Return item
	End Function

	Protected Overrides Function CloneWithMode(ByVal flags As CopyOptions) As FilterRecord
		Return Assignee.CopyFrom(Me.Repository, Me, flags)
	End Function

End Class
