''' <summary>
''' A priority: one record of the priorities (ColorPalette), with a name, a colour and a position among the
''' others. Every setter counts its column as changed before it stores the value. Instances come
''' from Create, FromRecord and CopyFrom.
''' </summary>
Friend Class PriorityInfo
	Inherits ArchivableRecord

	Private _values As RecordValues

	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
		Me._values = New RecordValues(ColorPalette.ColumnList)
	End Sub

	Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
		Get
			Return Me.Repository.Priorities.AbstractTable
		End Get
	End Property

	''' <summary>The table the record belongs to.</summary>
	Public ReadOnly Property Table As ColorPalette
		Get
			Return Me.Repository.Priorities
		End Get
	End Property

	Public Overrides ReadOnly Property Guid As System.Guid
		Get
			Return CType(Me._values(ColorPalette.ColumnDefinitions.Guid), System.Guid)
		End Get
	End Property

	Public Property Name As String
		Get
			Return CStr(Me._values(ColorPalette.ColumnDefinitions.Name))
		End Get
		Set(ByVal value As String)
			Me.Store(ColorPalette.ColumnDefinitions.Name, If(value, String.Empty))
		End Set
	End Property

	''' <summary>The colour shown for the record (stored as its ARGB value).</summary>
	Public Property Color As Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(Me._values(ColorPalette.ColumnDefinitions.Color)))
		End Get
		Set(ByVal value As Color)
			Me.Store(ColorPalette.ColumnDefinitions.Color, value.ToArgb())
		End Set
	End Property

	''' <summary>The record's place among the others, from 0.</summary>
	Public Property Position As Integer
		Get
			Return CInt(Me._values(ColorPalette.ColumnDefinitions.Position))
		End Get
		Set(ByVal value As Integer)
			Me.Store(ColorPalette.ColumnDefinitions.Position, value)
		End Set
	End Property

	Protected Overrides Property IsTrashedInternal As Boolean
		Get
			Return CBool(Me._values(ColorPalette.ColumnDefinitions.Trashed))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(ColorPalette.ColumnDefinitions.Trashed, value)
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
	Public Shared Function Create(ByVal context As ConnectionContext) As PriorityInfo
		Dim item As New PriorityInfo(context)
		item.RegisterNew()
		Return item
	End Function

	''' <summary>The record a stored row holds.</summary>
	Public Shared Function FromRecord(ByVal context As ConnectionContext, ByVal row As DataRow) As PriorityInfo
		Dim item As New PriorityInfo(context)
		item._values.Load(row, ColorPalette.ColumnList)
		Return item
	End Function

	''' <summary>A copy of the record, made as the options say.</summary>
	Public Shared Function CopyFrom(ByVal context As ConnectionContext, ByVal source As PriorityInfo, Optional ByVal options As CopyOptions = CopyOptions.None) As PriorityInfo
		ArgumentGuard.c(source, StringTable.a(52021))
		Dim item As New PriorityInfo(context)
		item._values = source._values.Copy()
		item.CloneInternal(options, source)
		Return item
	End Function

	Protected Overrides Function CloneWithMode(ByVal flags As CopyOptions) As FilterRecord
		Return PriorityInfo.CopyFrom(Me.Repository, Me, flags)
	End Function

End Class
