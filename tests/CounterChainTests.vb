''' <summary>
''' Counters are wrapped in decorators that pass sums and count changes on and own what they wrap.
''' </summary>
Public Class CounterChainTests

	''' <summary>
	''' A counter built on the program's ObservableBase that counts what is added and removed.
	''' </summary>
	Friend Class Tally
		Inherits ObservableBase

		Private _sum As Integer

		Public Overrides ReadOnly Property Sum As Integer
			Get
				Return _sum
			End Get
		End Property

		Protected Overrides Sub OnInitialized()
		End Sub

		Public Sub Change(ByVal delta As Integer)
			_sum += delta
			OnCountChange(New CountChangedEventArgs(_sum, delta))
		End Sub
	End Class

	<Fact>
	Public Sub CountsFollowAddsAndRemovesThroughTheChain()
		Dim inner As New Tally()
		Dim outer As New ObservableDecorator(New ObservableDecorator(inner))
		Dim seen As New List(Of String)()
		AddHandler outer.k, Sub(sender As Object, e As CountChangedEventArgs) seen.Add(If(sender Is outer, "outer", "other") & ":" & e.CountAfter & "/" & e.Delta)
		inner.Change(3)
		inner.Change(-1)
		Xunit.Assert.Equal(2, outer.Sum)
		Xunit.Assert.Equal(New String() {"outer:3/3", "outer:2/-1"}, seen.ToArray())
	End Sub

	<Fact>
	Public Sub DisposingTheOuterDecoratorDisposesTheCounterAndResourceOnce()
		Dim inner As New Tally()
		Dim released As Integer = 0
		Dim outer As New DisposingDecorator(inner, New DisposableAction(Sub() released += 1))
		Dim events As Integer = 0
		AddHandler outer.k, Sub(sender As Object, e As CountChangedEventArgs) events += 1
		outer.Dispose()
		outer.Dispose()
		inner.Change(1)
		Xunit.Assert.True(inner.IsDisposed)
		Xunit.Assert.Equal(1, released)
		Xunit.Assert.Equal(0, events)
	End Sub

End Class
