''' <summary>
''' A task: one record of the tasks table (ColumnCatalog). Its values are kept by column ordinal;
''' every property setter counts its column as changed before it stores the value, so storing the
''' task stores what changed. Dates are kept as stored, the time estimate and time spent as ticks.
''' Instances come from Create, FromRecord and CopyFrom.
''' </summary>
Friend Class TaskItem2
	Inherits ArchivableRecord

	Private _values As RecordValues
	Private _note As DocumentField

	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
		Me._values = New RecordValues(Columns)
	End Sub

	''' <summary>The columns of the tasks table, in stored order.</summary>
	Private Shared ReadOnly Property Columns As IList(Of IColumn)
		Get
			Return ColumnCatalog.ColumnList
		End Get
	End Property

#Region "Table"

	Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
		Get
			Return Me.Repository.Tasks.AbstractTable
		End Get
	End Property

	''' <summary>The tasks table the task belongs to.</summary>
	Public ReadOnly Property Table As ColumnCatalog
		Get
			Return Me.Repository.Tasks
		End Get
	End Property

	Public Overrides ReadOnly Property Guid As System.Guid
		Get
			Return CType(Me._values(ColumnCatalog.StandardColumns.Guid), System.Guid)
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

#End Region

#Region "Values"

	''' <summary>The to-do list the task belongs to (the column may be empty).</summary>
	Public Property TreeGuid As System.Guid?
		Get
			Return CType(Me._values(ColumnCatalog.StandardColumns.TreeGuid), System.Guid?)
		End Get
		Set(ByVal value As System.Guid?)
			Me.Store(ColumnCatalog.StandardColumns.TreeGuid, value)
		End Set
	End Property

	''' <summary>The parent task; Nothing for a task at the top of its list.</summary>
	Public Property ParentGuid As System.Guid?
		Get
			Return CType(Me._values(ColumnCatalog.StandardColumns.ParentGuid), System.Guid?)
		End Get
		Set(ByVal value As System.Guid?)
			Me.Store(ColumnCatalog.StandardColumns.ParentGuid, value)
		End Set
	End Property

	Public Property Name As String
		Get
			Return CStr(Me._values(ColumnCatalog.StandardColumns.Name))
		End Get
		Set(ByVal value As String)
			Me.Store(ColumnCatalog.StandardColumns.Name, If(value, String.Empty))
		End Set
	End Property

	''' <summary>True when the task is done (checked).</summary>
	Public Property Done As Boolean
		Get
			Return CBool(Me._values(ColumnCatalog.StandardColumns.Done))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(ColumnCatalog.StandardColumns.Done, value)
		End Set
	End Property

	Public Property StatusGuid As System.Guid
		Get
			Return CType(Me._values(ColumnCatalog.StandardColumns.StatusGuid), System.Guid)
		End Get
		Set(ByVal value As System.Guid)
			Me.Store(ColumnCatalog.StandardColumns.StatusGuid, value)
		End Set
	End Property

	Public Property PriorityGuid As System.Guid
		Get
			Return CType(Me._values(ColumnCatalog.StandardColumns.PriorityGuid), System.Guid)
		End Get
		Set(ByVal value As System.Guid)
			Me.Store(ColumnCatalog.StandardColumns.PriorityGuid, value)
		End Set
	End Property

	''' <summary>The task's type; Nothing when it has none.</summary>
	Public Property TypeGuid As System.Guid?
		Get
			Return CType(Me._values(ColumnCatalog.StandardColumns.TypeGuid), System.Guid?)
		End Get
		Set(ByVal value As System.Guid?)
			Me.Store(ColumnCatalog.StandardColumns.TypeGuid, value)
		End Set
	End Property

	''' <summary>The task's context; Nothing when it has none.</summary>
	Public Property ContextGuid As System.Guid?
		Get
			Return CType(Me._values(ColumnCatalog.StandardColumns.ContextGuid), System.Guid?)
		End Get
		Set(ByVal value As System.Guid?)
			Me.Store(ColumnCatalog.StandardColumns.ContextGuid, value)
		End Set
	End Property

	Public Property DueDate As Date?
		Get
			Return CType(Me._values(ColumnCatalog.StandardColumns.DueDate), Date?)
		End Get
		Set(ByVal value As Date?)
			Me.Store(ColumnCatalog.StandardColumns.DueDate, value)
		End Set
	End Property

	Public Property StartDate As Date?
		Get
			Return CType(Me._values(ColumnCatalog.StandardColumns.StartDate), Date?)
		End Get
		Set(ByVal value As Date?)
			Me.Store(ColumnCatalog.StandardColumns.StartDate, value)
		End Set
	End Property

	Public Property CompletionDate As Date?
		Get
			Return CType(Me._values(ColumnCatalog.StandardColumns.CompletionDate), Date?)
		End Get
		Set(ByVal value As Date?)
			Me.Store(ColumnCatalog.StandardColumns.CompletionDate, value)
		End Set
	End Property

	''' <summary>The estimated time of work (stored as ticks).</summary>
	Public Property TimeEstimate As TimeSpan
		Get
			Return TimeSpan.FromTicks(CLng(Me._values(ColumnCatalog.StandardColumns.TimeEstimate)))
		End Get
		Set(ByVal value As TimeSpan)
			Me.Store(ColumnCatalog.StandardColumns.TimeEstimate, value.Ticks)
		End Set
	End Property

	''' <summary>The time spent on the task (stored as ticks).</summary>
	Public Property TimeSpent As TimeSpan
		Get
			Return TimeSpan.FromTicks(CLng(Me._values(ColumnCatalog.StandardColumns.TimeSpent)))
		End Get
		Set(ByVal value As TimeSpan)
			Me.Store(ColumnCatalog.StandardColumns.TimeSpent, value.Ticks)
		End Set
	End Property

	''' <summary>How much of the task is done, in percent.</summary>
	Public Property PercentDone As Integer
		Get
			Return CInt(Me._values(ColumnCatalog.StandardColumns.PercentDone))
		End Get
		Set(ByVal value As Integer)
			Me.Store(ColumnCatalog.StandardColumns.PercentDone, value)
		End Set
	End Property

	Public Property CreationDate As Date
		Get
			Return CDate(Me._values(ColumnCatalog.StandardColumns.CreationDate))
		End Get
		Set(ByVal value As Date)
			Me.Store(ColumnCatalog.StandardColumns.CreationDate, value)
		End Set
	End Property

	Public Property ChangeDate As Date
		Get
			Return CDate(Me._values(ColumnCatalog.StandardColumns.ChangeDate))
		End Get
		Set(ByVal value As Date)
			Me.Store(ColumnCatalog.StandardColumns.ChangeDate, value)
		End Set
	End Property

	''' <summary>The task's place among the tasks of its list with the same parent.</summary>
	Public Property Position As Integer
		Get
			Return CInt(Me._values(ColumnCatalog.StandardColumns.Position))
		End Get
		Set(ByVal value As Integer)
			Me.Store(ColumnCatalog.StandardColumns.Position, value)
		End Set
	End Property

	''' <summary>True when the task is archived.</summary>
	Public Property IsArchived As Boolean
		Get
			Return CBool(Me._values(ColumnCatalog.StandardColumns.IsArchived))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(ColumnCatalog.StandardColumns.IsArchived, value)
		End Set
	End Property

	''' <summary>The task's note, kept in the task's note columns (ColumnCatalog.NoteSettings).</summary>
	Public ReadOnly Property Note As DocumentField
		Get
			If Me._note Is Nothing Then Me._note = New DocumentField(Me, ColumnCatalog.NoteSettings)
			Return Me._note
		End Get
	End Property

	Protected Overrides Property IsTrashedInternal As Boolean
		Get
			Return CBool(Me._values(ColumnCatalog.StandardColumns.Trashed))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(ColumnCatalog.StandardColumns.Trashed, value)
		End Set
	End Property

#End Region

#Region "Instances"

	''' <summary>
	''' A new task with a new key, created and changed now, marked as new; its note is complete
	''' and empty.
	''' </summary>
	Public Shared Function Create(ByVal context As ConnectionContext) As TaskItem2
		Dim item As New TaskItem2(context)
		Dim now As Date = Date.Now
		item._values(ColumnCatalog.StandardColumns.CreationDate) = now
		item._values(ColumnCatalog.StandardColumns.ChangeDate) = now
		item._values(ColumnCatalog.StandardColumns.NoteComplete) = True
		item.RegisterNew()
		Return item
	End Function

	''' <summary>The task a stored row holds.</summary>
	Public Shared Function FromRecord(ByVal context As ConnectionContext, ByVal row As DataRow) As TaskItem2
		Dim item As New TaskItem2(context)
		item._values.Load(row, Columns)
		Return item
	End Function

	''' <summary>A copy of the task, made as the options say.</summary>
	Public Shared Function CopyFrom(ByVal context As ConnectionContext, ByVal source As TaskItem2, Optional ByVal options As CopyOptions = CopyOptions.None) As TaskItem2
		ArgumentGuard.c(source, StringTable.a(52021))
		Dim item As New TaskItem2(context)
		item._values = source._values.Copy()
		item.CloneInternal(options, source)
		Return item
	End Function

	Protected Overrides Function CloneWithMode(ByVal flags As CopyOptions) As FilterRecord
		Return TaskItem2.CopyFrom(Me.Repository, Me, flags)
	End Function

#End Region

End Class
