''' <summary>
''' The base of the records (rows) of the program's tables. A record belongs to a connection
''' context (Repository), knows its table, reads and writes its values by column ordinal, and
''' reports the columns changed through its properties since it was read or last stored. A new
''' record gets a new key and counts as new until its table stores it.
''' Subclasses override one name of each role: GetFieldValue (or a subclass base's name) to read a
''' value, SetFieldValue to write one, Copy or CopyWithOptions to copy the record.
''' </summary>
Friend MustInherit Class FilterRecord

	Private ReadOnly _repository As ConnectionContext
	Private ReadOnly _changedColumns As New List(Of IColumn)()
	Private _isNew As Boolean
	Private _isDeleted As Boolean

	Protected Sub New(ByVal context As ConnectionContext)
		Me._repository = context
	End Sub

#Region "Identity and table"

	''' <summary>The connection context the record belongs to: it holds the record's table.</summary>
	Public ReadOnly Property Repository As ConnectionContext
		Get
			Return Me._repository
		End Get
	End Property

	''' <summary>The record's key.</summary>
	Public MustOverride ReadOnly Property Guid As Guid

	''' <summary>The record's table, seen as a table of records.</summary>
	Protected MustOverride ReadOnly Property TableInternal As TableBase2(Of FilterRecord)

	''' <summary>The record's table, seen as a table of records.</summary>
	Public ReadOnly Property Table As TableBase2(Of FilterRecord)
		Get
			Return Me.TableInternal
		End Get
	End Property

#End Region

#Region "Values"

	''' <summary>The value of the column with the ordinal. A record type overrides this or its base's name for it.</summary>
	Protected Overridable Function GetFieldValue(ByVal ordinal As Integer) As Object
		Throw New NotSupportedException(String.Format(StringTable.a(296412), Me.GetType().Name))
	End Function

	''' <summary>Writes the value of the column with the ordinal, without counting it as a change.</summary>
	Protected Overridable Sub SetFieldValue(ByVal ordinal As Integer, ByVal value As Object)
		Throw New NotSupportedException(String.Format(StringTable.a(296412), Me.GetType().Name))
	End Sub

	''' <summary>The value of the column, for the record's table.</summary>
	Friend Function GetField(ByVal column As IColumn) As Object
		Return Me.GetFieldValue(column.Index)
	End Function

	''' <summary>The value of the column with the ordinal, for change sets.</summary>
	Friend Function GetFieldAt(ByVal ordinal As Integer) As Object
		Return Me.GetFieldValue(ordinal)
	End Function

	''' <summary>Writes the value of the column, for the record's table; not counted as a change.</summary>
	Friend Sub SetField(ByVal column As IColumn, ByVal value As Object)
		Me.SetFieldValue(column.Index, value)
	End Sub

#End Region

#Region "Changes"

	''' <summary>
	''' Counts the column as changed. Property setters call this before they store the new value.
	''' </summary>
	Protected Friend Sub SetPropertyValue(ByVal column As IColumn)
		ArgumentGuard.c(column, StringTable.a(1959))
		If Not Me._changedColumns.Contains(column) Then Me._changedColumns.Add(column)
	End Sub

	''' <summary>The same as SetPropertyValue.</summary>
	Protected Sub j(ByVal column As IColumn)
		Me.SetPropertyValue(column)
	End Sub

	''' <summary>The columns changed since the record was read or last stored, in the order first changed.</summary>
	Public ReadOnly Property DirtyColumns As IList(Of IColumn)
		Get
			Return Me._changedColumns.AsReadOnly()
		End Get
	End Property

	''' <summary>True for a new record its table has not stored yet.</summary>
	Public ReadOnly Property IsNew As Boolean
		Get
			Return Me._isNew
		End Get
	End Property

	''' <summary>True when the record is new or has changed columns.</summary>
	Public ReadOnly Property IsDirty As Boolean
		Get
			Return Me._isNew OrElse 0 < Me._changedColumns.Count
		End Get
	End Property

	''' <summary>True when storing the record removes it from its table.</summary>
	Friend Property IsDeleted As Boolean
		Get
			Return Me._isDeleted
		End Get
		Set(ByVal value As Boolean)
			Me._isDeleted = value
		End Set
	End Property

	''' <summary>
	''' Called by the record's table once it holds the record: the record is no longer new, and
	''' only the given columns still count as changed.
	''' </summary>
	Friend Sub MarkStored(ByVal changedColumns As IEnumerable(Of IColumn))
		Me._isNew = False
		Me._changedColumns.Clear()
		If changedColumns IsNot Nothing Then Me._changedColumns.AddRange(changedColumns)
	End Sub

#End Region

#Region "Trash"

	''' <summary>Whether the record is in the trash. Record types with a trashed column override this.</summary>
	Protected Overridable Property IsTrashedInternal As Boolean
		Get
			Return False
		End Get
		Set(ByVal value As Boolean)
			If value Then Throw New NotSupportedException(String.Format(StringTable.a(296412), Me.GetType().Name))
		End Set
	End Property

	''' <summary>True when the record is in the trash; callers skip such records where they list live ones.</summary>
	Public Property IsTrashed As Boolean
		Get
			Return Me.IsTrashedInternal
		End Get
		Set(ByVal value As Boolean)
			Me.IsTrashedInternal = value
		End Set
	End Property

	''' <summary>Puts the record in the trash or takes it out.</summary>
	Protected Sub SetTrashed(ByVal trashed As Boolean)
		Me.IsTrashedInternal = trashed
	End Sub

#End Region

#Region "New records"

	''' <summary>Makes this a new record: see Initialize.</summary>
	Protected Sub OnNewRecord()
		Me.Initialize()
	End Sub

	''' <summary>The same as OnNewRecord.</summary>
	Protected Sub br()
		Me.OnNewRecord()
	End Sub

	''' <summary>
	''' Gives a new record a new key (in its table's primary key column) and then its sync data
	''' (InitializeSyncMetadata).
	''' </summary>
	Protected Overridable Sub Initialize()
		Me.SetFieldValue(Me.TableInternal.Columns.PrimaryKey.Index, System.Guid.NewGuid())
		Me.InitializeSyncMetadata()
	End Sub

	''' <summary>Marks the record as new, so its table inserts it and sync sends it whole.</summary>
	Protected Overridable Sub InitializeSyncMetadata()
		Me._isNew = True
	End Sub

#End Region

#Region "Copies"

	''' <summary>A copy of the record made as the options say. A record type overrides this or its base's name for it.</summary>
	Protected Overridable Function Copy(ByVal snapshotOptions As CopyOptions) As FilterRecord
		Return Me.CopyWithOptions(snapshotOptions)
	End Function

	''' <summary>A copy of the record made as the options say.</summary>
	Protected Overridable Function CopyWithOptions(ByVal options As CopyOptions) As FilterRecord
		Throw New NotSupportedException(String.Format(StringTable.a(296412), Me.GetType().Name))
	End Function

	''' <summary>A copy of the record made as the options say, for the record's table.</summary>
	Friend Function CreateCopy(ByVal options As CopyOptions) As FilterRecord
		Return Me.Copy(options)
	End Function

	''' <summary>
	''' Called by a copy once it holds the source's values: takes the source's state as the options
	''' say (see CopyOptions).
	''' </summary>
	Protected Sub CopyFrom(ByVal options As CopyOptions, ByVal source As FilterRecord)
		ArgumentGuard.c(source, StringTable.a(52021))
		Me._isDeleted = source._isDeleted
		Me._changedColumns.Clear()
		If (options And CopyOptions.b) <> 0 Then
			Me._isNew = False
			Return
		End If
		Me._isNew = source._isNew
		If (options And CopyOptions.a) <> 0 Then Me._changedColumns.AddRange(source._changedColumns)
	End Sub

	''' <summary>The same as CopyFrom.</summary>
	Protected Sub ds(ByVal options As CopyOptions, ByVal source As FilterRecord)
		Me.CopyFrom(options, source)
	End Sub

#End Region

End Class
