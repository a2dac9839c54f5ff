''' <summary>
''' Suspension holds notifications back and hands each of them on once when it ends.
''' </summary>
Public Class SuspensionTests

	''' <summary>
	''' A table whose row changes the test raises.
	''' </summary>
	Friend Class FakeTable
		Implements IObservableTable(Of Integer, String)

		''' <summary>
		''' The fake never raises p, q or r; these three events are declared only so the class
		''' implements ISuspendable2.
		''' </summary>
		Public Event p As ChangeEventHandler Implements ISuspendable2.p
		Public Event q As EventHandler Implements ISuspendable2.q
		Public Event r As EventHandler Implements ISuspendable2.r
		Public Event s As RowsChangedHandler(Of Integer, String) Implements IObservableTable(Of Integer, String).s

		''' <summary>
		''' The fake always reports False, so any holding back the tests see comes from
		''' BatchingRowTable.
		''' </summary>
		Public ReadOnly Property IsSuspended As Boolean Implements ISuspendable2.IsSuspended
			Get
				Return False
			End Get
		End Property

		Public ReadOnly Property Comparer As IComparer(Of String) Implements IObservableTable(Of Integer, String).Comparer
			Get
				Return StringComparer.Ordinal
			End Get
		End Property

		''' <summary>
		''' The event's backing field sEvent is Nothing while no handler is attached, so this shows
		''' whether BatchingRowTable has subscribed to the source.
		''' </summary>
		Public ReadOnly Property HasRowsHandler As Boolean
			Get
				Return sEvent IsNot Nothing
			End Get
		End Property

		Public Sub Change(ByVal key As Integer, ByVal before As String, ByVal after As String)
			' Raises s with a set of one RowChange built from before, after, this table and key; a
			' Nothing before is used below for a row's first appearance.
			RaiseEvent s(Me, New ChangeSet2(Of Integer, String)({New RowChange(Of Integer, String)(before, after, Me, key)}))
		End Sub

		Public Sub ChangeAll(ByVal changes As IEnumerable(Of RowChange(Of Integer, String)))
			RaiseEvent s(Me, New ChangeSet2(Of Integer, String)(changes))
		End Sub

		Public Function GetEnumerator() As IEnumerator(Of String) Implements IEnumerable(Of String).GetEnumerator
			Return New List(Of String)().GetEnumerator()
		End Function

		Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
			Return GetEnumerator()
		End Function
	End Class

	<Fact>
	Public Sub ResumeDeliversTheRowChangesHeldOnceAndMerged()
		Dim source As New FakeTable()
		Dim table As New BatchingRowTable(Of Integer, String)(source)
		Dim batches As New List(Of ChangeSet2(Of Integer, String))()
		AddHandler table.RowsChanged, Sub(sender As Object, changes As ChangeSet2(Of Integer, String)) batches.Add(changes)
		' Changes raised by the source from here until Dispose must not reach the handler.
		Dim suspension As IDisposable = table.BeginSuspendDisposable()
		source.Change(1, Nothing, "a")
		source.Change(2, Nothing, "b")
		' Key 1 changes twice while suspended: from Nothing to "a", then from "a" to "a2".
		source.Change(1, "a", "a2")
		Xunit.Assert.Empty(batches)
		suspension.Dispose()
		' A second suspension that ends with nothing held must add no batch, so the count staying
		' 1 shows each held change is handed on only once.
		table.BeginSuspendDisposable().Dispose()
		Xunit.Assert.Equal(1, batches.Count)
		' Three raised changes arrive as two, one per key; the change read here runs from key 1's
		' first before (Nothing) to its last after ("a2").
		Dim first As RowChange(Of Integer, String) = batches(0).b(1)
		Xunit.Assert.Equal(2, batches(0).b.Count)
		Xunit.Assert.Null(first.RowBefore)
		Xunit.Assert.Equal("a2", first.RowAfter)
		Xunit.Assert.Equal(RowChangeType.c, first.Type)
	End Sub

	<Fact>
	Public Sub RowsChangedListensToTheSourceOnlyWhileItHasHandlers()
		Dim source As New FakeTable()
		Dim table As New BatchingRowTable(Of Integer, String)(source)
		Dim handler As RowsChangedHandler(Of Integer, String) = Sub(sender As Object, changes As ChangeSet2(Of Integer, String))
																 End Sub
		' Before any handler is added the table has not subscribed; the first AddHandler
		' subscribes it and the matching RemoveHandler unsubscribes it again.
		Xunit.Assert.False(source.HasRowsHandler)
		AddHandler table.RowsChanged, handler
		Xunit.Assert.True(source.HasRowsHandler)
		RemoveHandler table.RowsChanged, handler
		Xunit.Assert.False(source.HasRowsHandler)
	End Sub

	<Fact>
	Public Sub NestedSuspensionsReportTheStateOnlyAtTheOutermost()
		Dim subscriptions As New SuspendableSubscriptions()
		Dim states As New List(Of Boolean)()
		' The handler records _isSuspending each time p is raised, so the expected array shows how
		' often and in which order it fired.
		AddHandler subscriptions.p, Sub(sender As Object, e As SuspendStateEventArgs) states.Add(e._isSuspending)
		Dim outer As IDisposable = subscriptions.BeginSuspend()
		Dim inner As IDisposable = subscriptions.BeginSuspend()
		' Ending the inner suspension must leave the set suspended and raise nothing; only the
		' outer start and end appear in states.
		inner.Dispose()
		Xunit.Assert.True(subscriptions.IsSuspended)
		outer.Dispose()
		Xunit.Assert.False(subscriptions.IsSuspended)
		Xunit.Assert.Equal(New Boolean() {True, False}, states.ToArray())
	End Sub

	<Fact>
	Public Sub ASuspendedChildHoldsItsParentUntilItResumes()
		Dim parent As New SuspendableSubscriptions()
		Dim child As New SuspendableSubscriptions()
		' After Add, suspending the child must make the parent report suspended, and ending it
		' must release the parent.
		parent.Add(child)
		Dim suspension As IDisposable = child.BeginSuspend()
		Xunit.Assert.True(parent.IsSuspended)
		suspension.Dispose()
		Xunit.Assert.False(parent.IsSuspended)
	End Sub

End Class
