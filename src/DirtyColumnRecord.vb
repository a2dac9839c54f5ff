''' <summary>
''' Holds one row of seven values (a Guid, a table name, a column name, a row Guid, an optional
''' transaction Guid, an optional UTC date and a Long counter) and gives three ways to obtain an
''' instance: FromRecord loads it from a DataRow, Clone copies another instance, and CreateNew
''' builds a fresh one. The public property setters call j with the matching DirtyColumnsTable.xop
''' key before storing a value, while FromRecord, Clone and the index-based Setters write the
''' backing fields directly and never call j. GetFieldValue and SetFieldValue reach fields by
''' position through the shared Getters and Setters arrays. Both arrays must keep the same field
''' order.
''' </summary>
Friend Class DirtyColumnRecord
	Inherits FilterRecord

	''' <summary>
	''' Guid has no setter, so this field changes only through FromRecord, Clone or Setters index 0.
	''' </summary>
	Private _guid As System.Guid = System.Guid.Empty
	Private _tableName As String = ""
	Private _columnName As String = ""
	Private _rowGuid As System.Guid = System.Guid.Empty
	Private _transactionGuid As System.Nullable(Of System.Guid) = Nothing
	Private _dateUtc As System.Nullable(Of System.DateTime) = Nothing
	Private _usn As Long = 0

	''' <summary>
	''' The base initialization runs first. The three values are then assigned through the public
	''' setters, so each assignment calls j. DateUtc receives the UTC time at the moment of the
	''' call.
	''' </summary>
	Protected Overrides Sub InitializeSyncMetadata()
		MyBase.InitializeSyncMetadata()
		Usn = Repository.SyncMetadata.a
		DateUtc = System.DateTime.UtcNow
		TransactionGuid = DataModels.ModelManager.TransactionGuid
	End Sub

	''' <summary>
	''' Private, so instances come only from FromRecord, Clone or CreateNew.
	''' </summary>
	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
	End Sub

	''' <summary>
	''' Both table properties resolve through Repository: this one returns the table's AbstractTable
	''' view, and Table returns the typed table.
	''' </summary>
	Protected Overrides ReadOnly Property TableInternal() As TableBase2(Of FilterRecord)
		Get
			Return Repository.DirtyColumns.AbstractTable
		End Get
	End Property

	Public ReadOnly Property Table() As DirtyColumnsTable
		Get
			Return Repository.DirtyColumns
		End Get
	End Property

	Public Overrides ReadOnly Property Guid() As System.Guid
		Get
			Return _guid
		End Get
	End Property

	Public Property TableName() As String
		Get
			Return _tableName
		End Get
		Set(ByVal value As String)
			' Every setter in this class follows this order: j is called with the column's key
			' first, and only then is the new value stored.
			j(DirtyColumnsTable.xop.TableName)
			_tableName = value
		End Set
	End Property

	Public Property ColumnName() As String
		Get
			Return _columnName
		End Get
		Set(ByVal value As String)
			j(DirtyColumnsTable.xop.ColumnName)
			_columnName = value
		End Set
	End Property

	Public Property RowGuid() As System.Guid
		Get
			Return _rowGuid
		End Get
		Set(ByVal value As System.Guid)
			j(DirtyColumnsTable.xop.RowGuid)
			_rowGuid = value
		End Set
	End Property

	Public Property TransactionGuid() As System.Nullable(Of System.Guid)
		Get
			Return _transactionGuid
		End Get
		Set(ByVal value As System.Nullable(Of System.Guid))
			j(DirtyColumnsTable.xop.TransactionGuid)
			_transactionGuid = value
		End Set
	End Property

	Public Property DateUtc() As System.Nullable(Of System.DateTime)
		Get
			Return _dateUtc
		End Get
		Set(ByVal value As System.Nullable(Of System.DateTime))
			j(DirtyColumnsTable.xop.DateUtc)
			_dateUtc = value
		End Set
	End Property

	Public Property Usn() As Long
		Get
			Return _usn
		End Get
		Set(ByVal value As Long)
			j(DirtyColumnsTable.xop.Usn)
			_usn = value
		End Set
	End Property

	''' <summary>
	''' Valid indexes are 0 to 6, in Getters order. Any other index throws IndexOutOfRangeException.
	''' </summary>
	Protected Overrides Function GetFieldValue(ByVal index As Integer) As Object
		Return Getters(index)(Me)
	End Function

	Protected Overrides Sub SetFieldValue(ByVal index As Integer, ByVal value As Object)
		Setters(index)(Me, value)
	End Sub

	''' <summary>
	''' Each column is read by its xop key and written straight to the backing field, bypassing the
	''' setters. The String and Long columns are assigned without an explicit cast.
	''' </summary>
	Public Shared Function FromRecord(ByVal context As ConnectionContext, ByVal record As DataRow) As DirtyColumnRecord
		Dim item As DirtyColumnRecord = New DirtyColumnRecord(context)
		item._guid = CType(record(DirtyColumnsTable.xop.Guid), System.Guid)
		item._tableName = record(DirtyColumnsTable.xop.TableName)
		item._columnName = record(DirtyColumnsTable.xop.ColumnName)
		item._rowGuid = CType(record(DirtyColumnsTable.xop.RowGuid), System.Guid)
		item._transactionGuid = CType(record(DirtyColumnsTable.xop.TransactionGuid), System.Guid?)
		item._dateUtc = CType(record(DirtyColumnsTable.xop.DateUtc), System.DateTime?)
		item._usn = record(DirtyColumnsTable.xop.Usn)
		Return item
	End Function

	Protected Overrides Function CopyWithOptions(ByVal options As CopyOptions) As FilterRecord
		Return DirtyColumnRecord.Clone(Me.Repository, Me, options)
	End Function

	''' <summary>
	''' Copy and CopyWithOptions both delegate to Clone, passing this record's Repository as the
	''' context.
	''' </summary>
	Public Function Copy(Optional ByVal options As CopyOptions = CopyOptions.a) As DirtyColumnRecord
		Return DirtyColumnRecord.Clone(Me.Repository, Me, options)
	End Function

	''' <summary>
	''' All seven fields are copied first. After that, ds receives the options together with the
	''' source record.
	''' </summary>
	Public Shared Function Clone(ByVal context As ConnectionContext, ByVal source As DirtyColumnRecord, Optional ByVal options As CopyOptions = CopyOptions.a) As DirtyColumnRecord
		Dim item As DirtyColumnRecord = New DirtyColumnRecord(context)
		item._guid = source._guid
		item._tableName = source._tableName
		item._columnName = source._columnName
		item._rowGuid = source._rowGuid
		item._transactionGuid = source._transactionGuid
		item._dateUtc = source._dateUtc
		item._usn = source._usn
		item.ds(options, source)
		Return item
	End Function

	''' <summary>
	''' Unlike FromRecord and Clone, this method sets no fields itself and calls br on the new
	''' instance.
	''' </summary>
	Public Shared Function CreateNew(ByVal context As ConnectionContext) As DirtyColumnRecord
		Dim item As DirtyColumnRecord = New DirtyColumnRecord(context)
		item.br()
		Return item
	End Function

	''' <summary>
	''' An upper bound of 6 gives seven entries, ordered Guid, TableName, ColumnName, RowGuid,
	''' TransactionGuid, DateUtc, Usn. For example, index 4 returns the boxed TransactionGuid, which
	''' is Nothing when no value is set.
	''' </summary>
	Private Shared ReadOnly Getters() As System.Func(Of DirtyColumnRecord, Object) = New System.Func(Of DirtyColumnRecord, Object)(6) {Function(item As DirtyColumnRecord) item._guid, Function(item As DirtyColumnRecord) item._tableName, Function(item As DirtyColumnRecord) item._columnName, Function(item As DirtyColumnRecord) item._rowGuid, Function(item As DirtyColumnRecord) item._transactionGuid, Function(item As DirtyColumnRecord) item._dateUtc, Function(item As DirtyColumnRecord) item._usn}
	''' <summary>
	''' Same order as Getters. The casts convert the boxed value back to the field's type, and the
	''' TableName, ColumnName and Usn entries assign without an explicit cast.
	''' </summary>
	Private Shared ReadOnly Setters() As System.Action(Of DirtyColumnRecord, Object) = New System.Action(Of DirtyColumnRecord, Object)(6) {Sub(item As DirtyColumnRecord, value As Object) item._guid = CType(value, System.Guid), Sub(item As DirtyColumnRecord, value As Object) item._tableName = value, Sub(item As DirtyColumnRecord, value As Object) item._columnName = value, Sub(item As DirtyColumnRecord, value As Object) item._rowGuid = CType(value, System.Guid), Sub(item As DirtyColumnRecord, value As Object) item._transactionGuid = CType(value, System.Guid?), Sub(item As DirtyColumnRecord, value As Object) item._dateUtc = CType(value, System.DateTime?), Sub(item As DirtyColumnRecord, value As Object) item._usn = value}
End Class
