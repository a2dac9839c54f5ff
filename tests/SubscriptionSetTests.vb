''' <summary>
''' A set of subscription targets hands a range on to each target and ends all subscriptions
''' together.
''' </summary>
Public Class SubscriptionSetTests

	Friend Class Target
		Implements ISubscriptionTarget(Of Integer, String)

		Public ReadOnly Received As New List(Of String)()
		Public Released As Integer

		Public Function Add(ByVal range As IEnumerable(Of String)) As IDisposable Implements ISubscriptionTarget(Of Integer, String).Add
			Received.AddRange(range)
			' Each call hands back its own disposable, and running it adds one to Released, so one
			' Dispose of the set's subscription should leave exactly 1 on each target.
			Return New DisposableAction(Sub() Released += 1)
		End Function
	End Class

	<Fact>
	Public Sub ARangeReachesEveryTargetAndOneDisposeEndsEverySubscription()
		Dim first As New Target()
		Dim second As New Target()
		' Both targets are passed to the set; the single Add below must reach each one with the
		' same two items.
		Dim targets As New SubscriptionSet(Of Integer, String)({first, second})
		Dim subscription As IDisposable = targets.Add(New String() {"x", "y"})
		subscription.Dispose()
		Xunit.Assert.Equal(New String() {"x", "y"}, first.Received.ToArray())
		Xunit.Assert.Equal(New String() {"x", "y"}, second.Received.ToArray())
		Xunit.Assert.Equal(New Integer() {1, 1}, {first.Released, second.Released})
	End Sub

End Class
