''' <summary>
''' The records a store changed in one go, by key: each change (ChangeItem) holds the record as
''' stored before, the record after, whether it is new, and the state flags the change set.
''' </summary>
Friend Class ChangeSet3
	Inherits EventArgs

	Private ReadOnly _items As New Dictionary(Of Guid, ChangeItem)()

	''' <summary>Changes of existing records, each with its own flags (flags is parallel to items).</summary>
	Public Sub New(ByVal model As ITaskTable, ByVal items As IList(Of EntityBase), ByVal flags As List(Of TaskStateFlags))
		ArgumentGuard.c(items, StringTable.a(52021))
		ArgumentGuard.c(flags, StringTable.a(52021))
		For index As Integer = 0 To items.Count - 1
			Me.Add(New ChangeItem(model, StoredVersion(model, items(index)), items(index), flags(index), False))
		Next
	End Sub

	''' <summary>Changes of the records with the same flags; new records have no version before.</summary>
	Public Sub New(ByVal model As ITaskTable, ByVal items As IList(Of EntityBase), ByVal flags As TaskStateFlags, ByVal isNew As Boolean)
		ArgumentGuard.c(items, StringTable.a(52021))
		For Each item As EntityBase In items
			Me.Add(New ChangeItem(model, If(isNew, Nothing, StoredVersion(model, item)), item, flags, isNew))
		Next
	End Sub

	Private Sub New()
	End Sub

	''' <summary>The changes by record key.</summary>
	Public ReadOnly Property Items As IDictionary(Of Guid, ChangeItem)
		Get
			Return Me._items
		End Get
	End Property

	Private Sub Add(ByVal item As ChangeItem)
		Me._items(item.Key) = item
	End Sub

	''' <summary>The record as its table holds it now, or Nothing for a record not stored yet.</summary>
	Private Shared Function StoredVersion(ByVal model As ITaskTable, ByVal item As EntityBase) As EntityBase
		Dim table As TableBase2(Of FilterRecord) = If(model IsNot Nothing, model.Table, Nothing)
		If table Is Nothing OrElse Not table.ContainsKey(item.Guid) Then Return Nothing
		Return TryCast(table(item.Guid), EntityBase)
	End Function

	''' <summary>The row changes of a store's table as a change set with no flags.</summary>
	Public Shared Function FromRowChanges(Of T0 As EntityBase)(ByVal model As ITaskTable, ByVal changes As ChangeSet2(Of Guid, T0)) As ChangeSet3
		ArgumentGuard.c(changes, StringTable.a(75006))
		Dim result As New ChangeSet3()
		For Each change As RowChange(Of Guid, T0) In changes.b.Values
			result.Add(New ChangeItem(model, change.RowBefore, If(change.RowAfter, change.RowBefore), TaskStateFlags.None, change.RowBefore Is Nothing))
		Next
		Return result
	End Function

	''' <summary>
	''' Takes in the other set's changes: a record changed in both keeps its version before from
	''' this set and its version after from the other, with both sets' flags.
	''' </summary>
	Public Sub Merge(ByVal other As ChangeSet3)
		ArgumentGuard.c(other, StringTable.a(75006))
		For Each entry As KeyValuePair(Of Guid, ChangeItem) In other._items
			Dim mine As ChangeItem = Nothing
			If Me._items.TryGetValue(entry.Key, mine) Then
				Me._items(entry.Key) = mine.FollowedBy(entry.Value)
			Else
				Me._items(entry.Key) = entry.Value
			End If
		Next
	End Sub

End Class

''' <summary>
''' The change of one record: the store it belongs to (Model), the record before and after, whether
''' it is new, and its state flags.
''' </summary>
Friend Class ChangeItem

	Private ReadOnly _model As ITaskTable
	Private ReadOnly _before As EntityBase
	Private ReadOnly _after As EntityBase
	Private ReadOnly _flags As TaskStateFlags
	Private ReadOnly _newItem As Boolean

	Public Sub New(ByVal model As ITaskTable, ByVal before As EntityBase, ByVal after As EntityBase, ByVal flags As TaskStateFlags, ByVal newItem As Boolean)
		ArgumentGuard.c(after, StringTable.a(7560))
		Me._model = model
		Me._before = before
		Me._after = after
		Me._flags = flags
		Me._newItem = newItem
	End Sub

	''' <summary>The store of the record.</summary>
	Public ReadOnly Property Model As ITaskTable
		Get
			Return Me._model
		End Get
	End Property

	''' <summary>True when the record was added by the change.</summary>
	Public ReadOnly Property NewItem As Boolean
		Get
			Return Me._newItem
		End Get
	End Property

	Friend ReadOnly Property Key As Guid
		Get
			Return Me._after.Guid
		End Get
	End Property

	''' <summary>The record as stored before the change; Nothing for a new record.</summary>
	Friend ReadOnly Property Before As EntityBase
		Get
			Return Me._before
		End Get
	End Property

	''' <summary>The record after the change.</summary>
	Friend ReadOnly Property After As EntityBase
		Get
			Return Me._after
		End Get
	End Property

	''' <summary>True when the change carries any of the flags.</summary>
	Public Function HasAnyFlag(ParamArray flags As TaskStateFlags()) As Boolean
		For Each flag As TaskStateFlags In flags
			If (Me._flags And flag) <> 0 Then Return True
		Next
		Return False
	End Function

	''' <summary>The value of the column (by ordinal) before the change; fallback when there is none.</summary>
	Public Function ValueBefore(Of T)(ByVal columnIndex As Integer, ByVal fallback As T) As T
		Return ValueOf(Of T)(Me._before, columnIndex, fallback)
	End Function

	''' <summary>The value of the column (by ordinal) after the change; fallback when there is none.</summary>
	Public Function ValueAfter(Of T)(ByVal columnIndex As Integer, ByVal fallback As T) As T
		Return ValueOf(Of T)(Me._after, columnIndex, fallback)
	End Function

	Private Shared Function ValueOf(Of T)(ByVal record As EntityBase, ByVal columnIndex As Integer, ByVal fallback As T) As T
		If record Is Nothing OrElse columnIndex < 0 Then Return fallback
		Dim value As Object = record.GetFieldAt(columnIndex)
		If value Is Nothing Then Return fallback
		Return CType(value, T)
	End Function

	''' <summary>This change followed by the next one of the same record.</summary>
	Friend Function FollowedBy(ByVal [next] As ChangeItem) As ChangeItem
		Return New ChangeItem(Me._model, Me._before, [next]._after, Me._flags Or [next]._flags, Me._newItem)
	End Function

End Class
