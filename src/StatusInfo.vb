''' <summary>
''' A task status: one record of the task statuses (TaskStatusTable), with a name, a colour and a position among the
''' others. Every setter counts its column as changed before it stores the value. Instances come
''' from Create, FromRecord and CopyFrom.
''' </summary>
Friend Class StatusInfo
	Inherits ArchivableRecord

	Private _values As RecordValues

	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
		Me._values = New RecordValues(TaskStatusTable.ColumnList)
	End Sub

	Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
		Get
			Return Me.Repository.Statuses.AbstractTable
		End Get
	End Property

	''' <summary>The table the record belongs to.</summary>
	Public ReadOnly Property Table As TaskStatusTable
		Get
			Return Me.Repository.Statuses
		End Get
	End Property

	Public Overrides ReadOnly Property Guid As System.Guid
		Get
			Return CType(Me._values(TaskStatusTable.ColumnDefinitions.Guid), System.Guid)
		End Get
	End Property

	Public Property Name As String
		Get
			Return CStr(Me._values(TaskStatusTable.ColumnDefinitions.Name))
		End Get
		Set(ByVal value As String)
			Me.Store(TaskStatusTable.ColumnDefinitions.Name, If(value, String.Empty))
		End Set
	End Property

	''' <summary>The colour shown for the record (stored as its ARGB value).</summary>
	Public Property Color As Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(Me._values(TaskStatusTable.ColumnDefinitions.Color)))
		End Get
		Set(ByVal value As Color)
			Me.Store(TaskStatusTable.ColumnDefinitions.Color, value.ToArgb())
		End Set
	End Property

	''' <summary>The record's place among the others, from 0.</summary>
	Public Property Position As Integer
		Get
			Return CInt(Me._values(TaskStatusTable.ColumnDefinitions.Position))
		End Get
		Set(ByVal value As Integer)
			Me.Store(TaskStatusTable.ColumnDefinitions.Position, value)
		End Set
	End Property

	Protected Overrides Property IsTrashedInternal As Boolean
		Get
			Return CBool(Me._values(TaskStatusTable.ColumnDefinitions.Trashed))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(TaskStatusTable.ColumnDefinitions.Trashed, value)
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

	''' <summary>A new record with a new key, marked as new.</summary>
	Public Shared Function Create(ByVal context As ConnectionContext) As StatusInfo
		Dim item As New StatusInfo(context)
		item.RegisterNew()
		Return item
	End Function

	''' <summary>The record a stored row holds.</summary>
	Public Shared Function FromRecord(ByVal context As ConnectionContext, ByVal row As DataRow) As StatusInfo
		Dim item As New StatusInfo(context)
		item._values.Load(row, TaskStatusTable.ColumnList)
		Return item
	End Function

	''' <summary>A copy of the record, made as the options say.</summary>
	Public Shared Function CopyFrom(ByVal context As ConnectionContext, ByVal source As StatusInfo, Optional ByVal options As CopyOptions = CopyOptions.None) As StatusInfo
		ArgumentGuard.c(source, StringTable.a(52021))
		Dim item As New StatusInfo(context)
		item._values = source._values.Copy()
		item.CloneInternal(options, source)
		Return item
	End Function

	Protected Overrides Function CloneWithMode(ByVal flags As CopyOptions) As FilterRecord
		Return StatusInfo.CopyFrom(Me.Repository, Me, flags)
	End Function

End Class
