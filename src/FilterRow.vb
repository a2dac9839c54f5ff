''' <summary>
''' One stored foreign-key filter condition (a row of FilterForeignKeyTable): Column of the filtered
''' table compares by Condition with Value, or with ForeignColumn of the row ForeignGuid of
''' ForeignTableName. LogicGuid ties it to its filter logic. Instances come from Create,
''' RecordFromRow and CopyFrom.
''' </summary>
Friend Class FilterRow
	Inherits FilterConditions

	Private m_Guid As System.Guid = System.Guid.Empty
	Private m_LogicGuid As System.Guid = System.Guid.Empty
	Private m_Condition As eFilterCondition = eFilterCondition.Invalid
	Private m_Column As String = ""
	Private m_ForeignTableName As String = Nothing
	Private m_ForeignGuid As System.Guid? = Nothing
	Private m_Value As String = Nothing
	Private m_ForeignColumn As String = Nothing
	Private m_Trashed As Boolean = False

	''' <summary>Indexed by column position 0 to 8, in FilterForeignKeyTable's column order. The condition leaves as Integer.</summary>
	Private Shared ReadOnly Getters As Func(Of FilterRow, Object)() = New Func(Of FilterRow, Object)() {
		Function(item As FilterRow) item.m_Guid,
		Function(item As FilterRow) item.m_LogicGuid,
		Function(item As FilterRow) CInt(item.m_Condition),
		Function(item As FilterRow) item.m_Column,
		Function(item As FilterRow) item.m_ForeignTableName,
		Function(item As FilterRow) item.m_ForeignGuid,
		Function(item As FilterRow) item.m_Value,
		Function(item As FilterRow) item.m_ForeignColumn,
		Function(item As FilterRow) item.m_Trashed
	}

	''' <summary>Write the fields without counting a change; the trashed flag goes through SetTrashed.</summary>
	Private Shared ReadOnly Setters As Action(Of FilterRow, Object)() = New Action(Of FilterRow, Object)() {
		Sub(item As FilterRow, value As Object) item.m_Guid = CType(value, System.Guid),
		Sub(item As FilterRow, value As Object) item.m_LogicGuid = CType(value, System.Guid),
		Sub(item As FilterRow, value As Object) item.m_Condition = CType(CInt(value), eFilterCondition),
		Sub(item As FilterRow, value As Object) item.m_Column = CStr(value),
		Sub(item As FilterRow, value As Object) item.m_ForeignTableName = CStr(value),
		Sub(item As FilterRow, value As Object) item.m_ForeignGuid = CType(value, System.Guid?),
		Sub(item As FilterRow, value As Object) item.m_Value = CStr(value),
		Sub(item As FilterRow, value As Object) item.m_ForeignColumn = CStr(value),
		Sub(item As FilterRow, value As Object) item.SetTrashed(CBool(value))
	}

	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
	End Sub

	Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
		Get
			' The table is found through the record's own Repository, so a copy made under another
			' connection context reads and writes that context's foreign-key table.
			Return Me.Repository.FilterDataForeignKey.AbstractTable
		End Get
	End Property

	Public Overrides ReadOnly Property Guid As System.Guid
		Get
			Return Me.m_Guid
		End Get
	End Property

	''' <summary>
	''' The field holds a plain Guid, so assigning Nothing stores Guid.Empty and the getter then
	''' returns Guid.Empty, never Nothing.
	''' </summary>
	Public Property LogicGuid As System.Guid?
		Get
			Return Me.m_LogicGuid
		End Get
		Set(ByVal value As System.Guid?)
			' The column is recorded before the field is written, and even when the new value
			' equals the old one.
			Me.OnPropertyChange(FilterForeignKeyTable.ColumnDefinitions.LogicGuid)
			Me.m_LogicGuid = value.GetValueOrDefault()
		End Set
	End Property

	Public Property Condition As eFilterCondition
		Get
			Return Me.m_Condition
		End Get
		Set(ByVal value As eFilterCondition)
			Me.OnPropertyChange(FilterForeignKeyTable.ColumnDefinitions.Condition)
			Me.m_Condition = value
		End Set
	End Property

	Public Property Column As String
		Get
			Return Me.m_Column
		End Get
		Set(ByVal value As String)
			Me.OnPropertyChange(FilterForeignKeyTable.ColumnDefinitions.Column)
			Me.m_Column = value
		End Set
	End Property

	Public Property ForeignTableName As String
		Get
			Return Me.m_ForeignTableName
		End Get
		Set(ByVal value As String)
			Me.OnPropertyChange(FilterForeignKeyTable.ColumnDefinitions.ForeignTableName)
			Me.m_ForeignTableName = value
		End Set
	End Property

	Public Property Value As String
		Get
			Return Me.m_Value
		End Get
		Set(ByVal value As String)
			Me.OnPropertyChange(FilterForeignKeyTable.ColumnDefinitions.Value)
			Me.m_Value = value
		End Set
	End Property

	Public Property ForeignColumn As String
		Get
			Return Me.m_ForeignColumn
		End Get
		Set(ByVal value As String)
			Me.OnPropertyChange(FilterForeignKeyTable.ColumnDefinitions.ForeignColumn)
			Me.m_ForeignColumn = value
		End Set
	End Property

	''' <summary>
	''' Unlike the base, setting True is allowed here; the setter records the Trashed column, so
	''' FilterState's Trash leaves each trashed row with a change its table can store.
	''' </summary>
	Protected Overrides Property IsTrashedInternal As Boolean
		Get
			Return Me.m_Trashed
		End Get
		Set(ByVal value As Boolean)
			Me.OnPropertyChange(FilterForeignKeyTable.ColumnDefinitions.Trashed)
			Me.m_Trashed = value
		End Set
	End Property

	''' <summary>
	''' The index is a column position from 0 to 8; any other index fails on the array before a
	''' getter runs. Position 2 returns the condition as Integer, not the enum.
	''' </summary>
	Protected Overrides Function GetValueAt(ByVal index As Integer) As Object
		Return Getters(index).Invoke(Me)
	End Function

	''' <summary>
	''' Positions 0 to 7 write the field without recording a change. Position 8 goes through
	''' SetTrashed and then IsTrashedInternal, so writing the trashed flag this way does record a
	''' Trashed change.
	''' </summary>
	Protected Overrides Sub SetValueAt(ByVal index As Integer, ByVal value As Object)
		Setters(index).Invoke(Me, value)
	End Sub

	Protected Overrides Function CloneBase(ByVal options As CopyOptions) As FilterRecord
		' The copy stays in this record's Repository, and the options reach only the copy's change
		' state.
		Return FilterRow.CopyFrom(Me.Repository, Me, options)
	End Function

	''' <summary>The record a stored row holds; no change is counted.</summary>
	Public Shared Function RecordFromRow(ByVal context As ConnectionContext, ByVal row As DataRow) As FilterRow
		' Fields are written directly, not through the properties, so the loaded record starts
		' with no recorded changes.
		Dim item As New FilterRow(context)
		item.m_Guid = CType(row(FilterForeignKeyTable.ColumnDefinitions.Guid), System.Guid)
		item.m_LogicGuid = CType(row(FilterForeignKeyTable.ColumnDefinitions.LogicGuid), System.Guid)
		' The condition is stored as its integer value and is turned back into the enum here,
		' matching the Integer that position 2 of Getters returns.
		item.m_Condition = CType(CInt(row(FilterForeignKeyTable.ColumnDefinitions.Condition)), eFilterCondition)
		item.m_Column = CStr(row(FilterForeignKeyTable.ColumnDefinitions.Column))
		item.m_ForeignTableName = CStr(row(FilterForeignKeyTable.ColumnDefinitions.ForeignTableName))
		' The foreign key is nullable, so this field can stay Nothing, and Getters then returns
		' Nothing at position 5.
		item.m_ForeignGuid = CType(row(FilterForeignKeyTable.ColumnDefinitions.ForeignGuid), System.Guid?)
		item.m_Value = CStr(row(FilterForeignKeyTable.ColumnDefinitions.Value))
		item.m_ForeignColumn = CStr(row(FilterForeignKeyTable.ColumnDefinitions.ForeignColumn))
		item.m_Trashed = CBool(row(FilterForeignKeyTable.ColumnDefinitions.Trashed))
		Return item
	End Function

	''' <summary>A copy with the source's key; the options reach only the change state.</summary>
	Public Shared Function CopyFrom(ByVal context As ConnectionContext, ByVal source As FilterRow, Optional ByVal options As CopyOptions = CopyOptions.None) As FilterRow
		' The key is taken from the source, so the copy and the source name the same stored row.
		Dim item As New FilterRow(context)
		item.m_Guid = source.m_Guid
		item.m_LogicGuid = source.m_LogicGuid
		item.m_Condition = source.m_Condition
		item.m_Column = source.m_Column
		item.m_ForeignTableName = source.m_ForeignTableName
		item.m_ForeignGuid = source.m_ForeignGuid
		item.m_Value = source.m_Value
		item.m_ForeignColumn = source.m_ForeignColumn
		' The trashed flag is copied into the field rather than through SetTrashed, so copying it
		' records no change.
		item.m_Trashed = source.m_Trashed
		' This step comes after every field is filled; it takes the source's change state as the
		' options say.
		item.CopyBaseValues(options, source)
		Return item
	End Function

	''' <summary>A new condition with a new key.</summary>
	Public Shared Function Create(ByVal context As ConnectionContext) As FilterRow
		Dim item As New FilterRow(context)
		' The row is made through the private constructor and then set up as a new record in one
		' step, so callers never get an uninitialized instance.
		item.InitializeNew()
		Return item
	End Function

End Class
