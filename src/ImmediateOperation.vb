''' <summary>
''' A change a store makes at once to some of its records: each record of the request gets the
''' values of its IItemRelation (keyed by column or column number), and the store then stores the
''' records and reports the change.
''' </summary>
Friend NotInheritable Class ImmediateOperation(Of T0 As EntityBase)
	Implements IChangeOperation

	Private ReadOnly _store As RecordStore(Of T0)
	Private ReadOnly _changes As ChangeRequest
	Private _describe As Func(Of String)

	Public Sub New(ByVal store As RecordStore(Of T0), ByVal changes As ChangeRequest)
		ArgumentGuard.c(store, StringTable.a(7220))
		ArgumentGuard.c(changes, StringTable.a(52021))
		Me._store = store
		Me._changes = changes
	End Sub

	''' <summary>What the change is, as the function given through a says; Nothing when none was given.</summary>
	Public ReadOnly Property Description As String Implements IChangeOperation.Description
		Get
			If Me._describe Is Nothing Then Return Nothing
			Return Me._describe()
		End Get
	End Property

	Public Sub a(ByVal describe As Func(Of String)) Implements IChangeOperation.a
		Me._describe = describe
	End Sub

	Public Sub Run() Implements IChangeOperation.Run
		Dim items As IList(Of T0) = Me._store.GetByIds(Me._changes.ItemIds)
		For index As Integer = 0 To items.Count - 1
			Dim values As IItemRelation = Me._changes.Values(index)
			If values Is Nothing Then Continue For
			For Each pair As KeyValuePair(Of Object, Object) In values
				Dim column As IColumn = TryCast(pair.Key, IColumn)
				If column Is Nothing Then column = DirectCast(Me._store.DbTable.Columns, IList(Of IColumn))(CInt(pair.Key))
				items(index).SetPropertyValue(column)
				items(index).SetField(column, pair.Value)
			Next
		Next
		Me._store.ApplyToItems(items, TaskStateFlags.None)
	End Sub

End Class
