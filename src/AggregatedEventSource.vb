''' <summary>
''' Event data of a hold or flush notice of an AggregatedEventSource.
''' </summary>
Friend Class StateChangedEventArgs
	Inherits EventArgs
End Class

''' <summary>
''' Passes events on to an event source, but while it is held (pi) the raised events are kept and
''' later delivered as one, folded by the accumulator. b releases a hold, pj delivers what is kept
''' once no hold is left, and a delivers what is kept at once. m is raised when holding starts or
''' ends, n after kept events were delivered.
''' </summary>
Friend Class AggregatedEventSource(Of TTarget, TEventArgs As EventArgs)
	Implements IDisposable

	Private ReadOnly _source As EventSource(Of TTarget, TEventArgs)
	Private ReadOnly _accumulator As Func(Of IEnumerable(Of TEventArgs), TEventArgs)
	Private ReadOnly _pending As New List(Of TEventArgs)()
	Private _pendingSender As Object
	Private _holdCount As Integer
	Private _disposed As Boolean

	Public Event m(ByVal sender As Object, ByVal e As StateChangedEventArgs)
	Public Event n(ByVal sender As Object, ByVal e As StateChangedEventArgs)

	Public Sub New(ByVal source As EventSource(Of TTarget, TEventArgs), ByVal accumulator As Func(Of IEnumerable(Of TEventArgs), TEventArgs))
		ArgumentGuard.c(source, StringTable.a(7647))
		ArgumentGuard.c(accumulator, StringTable.a(75006))
		Me._source = source
		Me._accumulator = accumulator
	End Sub

	Public ReadOnly Property AnyHandler As Boolean
		Get
			Return Me._source.AnyHandler
		End Get
	End Property

	Public Sub tl(ByVal target As TTarget, ByVal slot As Integer)
		Me._source.tl(target, slot)
	End Sub

	Public Sub tn(ByVal target As TTarget, ByVal comparer As IEqualityComparer(Of TTarget))
		Me._source.tn(target, comparer)
	End Sub

	''' <summary>
	''' Raises the event now, or keeps it while held. Kept events are delivered with the sender of
	''' the last one.
	''' </summary>
	Public Sub tm(ByVal sender As Object, ByVal e As TEventArgs, ByVal onError As Action(Of Exception))
		If 0 < Me._holdCount Then
			Me._pending.Add(e)
			Me._pendingSender = sender
		Else
			Me._source.tm(sender, e, onError)
		End If
	End Sub

	''' <summary>
	''' Starts a hold; holds nest.
	''' </summary>
	Public Sub pi()
		Me._holdCount += 1
		If Me._holdCount = 1 Then
			RaiseEvent m(Me, New StateChangedEventArgs())
		End If
	End Sub

	''' <summary>
	''' Ends one hold. Kept events stay kept until pj or a delivers them.
	''' </summary>
	Public Sub b()
		If 0 < Me._holdCount Then
			Me._holdCount -= 1
			If Me._holdCount = 0 Then
				RaiseEvent m(Me, New StateChangedEventArgs())
			End If
		End If
	End Sub

	''' <summary>
	''' Delivers the kept events once no hold is left.
	''' </summary>
	Public Sub pj()
		If Me._holdCount = 0 Then
			Me.a()
		End If
	End Sub

	''' <summary>
	''' Delivers the kept events as one event now, even while held. Returns True when there were
	''' any.
	''' </summary>
	Public Function a() As Boolean
		If Me._pending.Count = 0 Then Return False
		Dim args As List(Of TEventArgs) = Me._pending.ToList()
		Dim sender As Object = Me._pendingSender
		Me._pending.Clear()
		Me._pendingSender = Nothing
		Me._source.tm(sender, Me._accumulator.Invoke(args), Nothing)
		RaiseEvent n(Me, New StateChangedEventArgs())
		Return True
	End Function

	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		If Not Me._disposed AndAlso disposing Then
			Me._pending.Clear()
			Me._source.Dispose()
		End If
		Me._disposed = True
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Me.Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

End Class

''' <summary>
''' An aggregated event source that is held while the given suspensions are suspended and delivers
''' the kept events when they resume.
''' </summary>
Friend Class SuspendableAggregatedEventSource(Of TTarget, TEventArgs As EventArgs)
	Inherits AggregatedEventSource(Of TTarget, TEventArgs)

	Private ReadOnly _suspensions As SuspendableSubscriptions

	Public Sub New(ByVal source As EventSource(Of TTarget, TEventArgs), ByVal accumulator As Func(Of IEnumerable(Of TEventArgs), TEventArgs), ByVal suspensions As SuspendableSubscriptions)
		MyBase.New(source, accumulator)
		ArgumentGuard.c(suspensions, StringTable.a(75006))
		Me._suspensions = suspensions
		AddHandler Me._suspensions.p, AddressOf Me.HandleSuspendStateChanged
		If Me._suspensions.IsSuspended Then
			Me.pi()
		End If
	End Sub

	Private Sub HandleSuspendStateChanged(ByVal sender As Object, ByVal e As SuspendStateEventArgs)
		If e._isSuspending Then
			Me.pi()
		Else
			Me.b()
			Me.pj()
		End If
	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			RemoveHandler Me._suspensions.p, AddressOf Me.HandleSuspendStateChanged
		End If
		MyBase.Dispose(disposing)
	End Sub

End Class

''' <summary>
''' Creates aggregated event sources.
''' </summary>
Friend NotInheritable Class AggregatedEventFactory

	''' <summary>
	''' Only the Shared members are meant to be used.
	''' </summary>
	Private Sub New()
	End Sub

	Public Shared Function Create(Of TTarget, TEventArgs As EventArgs)(ByVal source As EventSource(Of TTarget, TEventArgs), ByVal accumulator As Func(Of IEnumerable(Of TEventArgs), TEventArgs)) As AggregatedEventSource(Of TTarget, TEventArgs)
		Return New AggregatedEventSource(Of TTarget, TEventArgs)(source, accumulator)
	End Function

	Public Shared Function CreateSuspendable(Of TTarget, TEventArgs As EventArgs)(ByVal source As EventSource(Of TTarget, TEventArgs), ByVal accumulator As Func(Of IEnumerable(Of TEventArgs), TEventArgs), ByVal suspensions As SuspendableSubscriptions) As SuspendableAggregatedEventSource(Of TTarget, TEventArgs)
		Return New SuspendableAggregatedEventSource(Of TTarget, TEventArgs)(source, accumulator, suspensions)
	End Function

End Class
