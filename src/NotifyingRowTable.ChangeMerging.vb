Partial Friend Class NotifyingRowTable(Of I As Structure, J)

	''' <summary>
	''' The decorated table is subscribed to only while this table has RowsChanged handlers.
	''' While suspended, row changes are kept and delivered as one merged change set on resume.
	''' </summary>
	Public Sub New(ByVal table As IObservableTable(Of I, J), ByVal isDecoratedAccessible As Boolean)
		MyBase.New(table, isDecoratedAccessible)
		Me._comparer = table.Comparer
		Me.suspendHelper = New SuspendableSubscriptions()
		Me._handlerRegistry = ObservableFactory.FromEventWithAccessors(Of RowsChangedHandler(Of I, J), ChangeSet2(Of I, J))(AddressOf InvokeHandler, Function(slot As Integer) Me.SubscribeToSource(), AddressOf Me.UnsubscribeRowsChanged)
		Me._rowsChangedSource = AggregatedEventFactory.Create(Of RowsChangedHandler(Of I, J), ChangeSet2(Of I, J))(Me._handlerRegistry, AddressOf Me.MergeChanges)
		AddHandler Me._rowsChangedSource.m, AddressOf Me.HandleSourceChanged
		AddHandler Me._rowsChangedSource.n, AddressOf Me.HandleSourceReset
		If Me.ForceRowsChangeEventHandler Then
			AddHandler Me.RowsChanged, AddressOf Me.IgnoreRowsChanged
		End If
	End Sub

	''' <summary>
	''' One change per key: the row before the first change and the row after the last. A row
	''' inserted and deleted again drops out.
	''' </summary>
	Private Function MergeChanges(ByVal batches As IEnumerable(Of ChangeSet2(Of I, J))) As ChangeSet2(Of I, J)
		Dim firsts As New Dictionary(Of I, RowChange(Of I, J))()
		Dim lasts As New Dictionary(Of I, RowChange(Of I, J))()
		Dim order As New List(Of I)()
		For Each batch As ChangeSet2(Of I, J) In batches
			For Each change As RowChange(Of I, J) In batch.b.Values
				If Not firsts.ContainsKey(change.d) Then
					firsts.Add(change.d, change)
					order.Add(change.d)
				End If
				lasts(change.d) = change
			Next
		Next
		Dim merged As New List(Of RowChange(Of I, J))()
		For Each key As I In order
			Dim before As J = firsts(key).RowBefore
			Dim after As J = lasts(key).RowAfter
			If before IsNot Nothing OrElse after IsNot Nothing Then
				merged.Add(New RowChange(Of I, J)(before, after, Me, key))
			End If
		Next
		Return New ChangeSet2(Of I, J)(merged)
	End Function

End Class
