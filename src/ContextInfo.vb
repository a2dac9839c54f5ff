''' <summary>
''' A task context: one record of the task contexts (ContextTable), with a name, a colour and a position among the
''' others. Every setter counts its column as changed before it stores the value. Instances come
''' from e, b and d.
''' </summary>
Friend Class ContextInfo
	Inherits ArchivableRecord

	Private _values As RecordValues

	''' <summary>The columns of the contexts table, in stored order.</summary>
	Private Shared ReadOnly ContextColumns As IList(Of IColumn) = New List(Of IColumn) From {
		ContextTable.ContextColumnDefs.Guid, ContextTable.ContextColumnDefs.Name, ContextTable.ContextColumnDefs.Color,
		ContextTable.ContextColumnDefs.Position, ContextTable.ContextColumnDefs.NextSiblingGuid, ContextTable.ContextColumnDefs.Trashed}.AsReadOnly()

	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
		Me._values = New RecordValues(ContextColumns)
	End Sub

	Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
		Get
			Return Me.Repository.Contexts.AbstractTable
		End Get
	End Property

	''' <summary>The table the record belongs to.</summary>
	Public ReadOnly Property Table As ContextTable
		Get
			Return Me.Repository.Contexts
		End Get
	End Property

	Public Overrides ReadOnly Property Guid As System.Guid
		Get
			Return CType(Me._values(ContextTable.ContextColumnDefs.Guid), System.Guid)
		End Get
	End Property

	Public Property Name As String
		Get
			Return CStr(Me._values(ContextTable.ContextColumnDefs.Name))
		End Get
		Set(ByVal value As String)
			Me.Store(ContextTable.ContextColumnDefs.Name, If(value, String.Empty))
		End Set
	End Property

	''' <summary>The colour shown for the record (stored as its ARGB value).</summary>
	Public Property Color As Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(Me._values(ContextTable.ContextColumnDefs.Color)))
		End Get
		Set(ByVal value As Color)
			Me.Store(ContextTable.ContextColumnDefs.Color, value.ToArgb())
		End Set
	End Property

	''' <summary>The record's place among the others, from 0.</summary>
	Public Property Position As Integer
		Get
			Return CInt(Me._values(ContextTable.ContextColumnDefs.Position))
		End Get
		Set(ByVal value As Integer)
			Me.Store(ContextTable.ContextColumnDefs.Position, value)
		End Set
	End Property

	Protected Overrides Property IsTrashedInternal As Boolean
		Get
			Return CBool(Me._values(ContextTable.ContextColumnDefs.Trashed))
		End Get
		Set(ByVal value As Boolean)
			Me.Store(ContextTable.ContextColumnDefs.Trashed, value)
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
	Public Shared Function e(ByVal context As ConnectionContext) As ContextInfo
		Dim item As New ContextInfo(context)
		item.RegisterNew()
		Return item
	End Function

	''' <summary>The record a stored row holds.</summary>
	Public Shared Function b(ByVal context As ConnectionContext, ByVal row As DataRow) As ContextInfo
		Dim item As New ContextInfo(context)
		item._values.Load(row, ContextColumns)
		Return item
	End Function

	''' <summary>A copy of the record, made as the options say.</summary>
	Public Shared Function d(ByVal context As ConnectionContext, ByVal source As ContextInfo, Optional ByVal options As CopyOptions = CopyOptions.None) As ContextInfo
		ArgumentGuard.c(source, StringTable.a(52021))
		Dim item As New ContextInfo(context)
		item._values = source._values.Copy()
		item.CloneInternal(options, source)
		Return item
	End Function

	Protected Overrides Function CloneWithMode(ByVal flags As CopyOptions) As FilterRecord
		Return ContextInfo.d(Me.Repository, Me, flags)
	End Function

End Class
