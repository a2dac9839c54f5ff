''' -------------------------------------------------------------------------
''' <summary>
''' Tracks suspension of itself and of the subscriptions added to it
''' </summary>
''' -------------------------------------------------------------------------
Friend NotInheritable Class SuspendableSubscriptions
	Implements IDisposable, ISuspendable

	''' <summary>
	''' This holds the nesting depth of suspension. Each BeginSuspend adds one and each Resume
	''' removes one, and the instance counts as suspended while the depth is above zero.
	''' </summary>
	Private _suspendCount As Integer
	''' <summary>
	''' This is true while Resume is raising its notifications, so that a Resume re-entered from a
	''' handler cannot bring the count to zero underneath the outer call.
	''' </summary>
	Private _resuming As Boolean
	Private ReadOnly _children As HashSet(Of ISuspendable2)
	''' <summary>
	''' This maps each child to the disposable that undoes the suspension that child caused. There
	''' is at most one entry per child.
	''' </summary>
	Private ReadOnly _suspensions As Dictionary(Of ISuspendable2, IDisposable)

	Public Event p As ChangeEventHandler Implements ISuspendable.p
	Public Event r As EventHandler Implements ISuspendable.r
	Public Event q As EventHandler Implements ISuspendable.q

	Private _disposed As Boolean

	Public Sub New()
		_children = New HashSet(Of ISuspendable2)()
		_suspensions = New Dictionary(Of ISuspendable2, IDisposable)()
	End Sub

	Public ReadOnly Property IsSuspended As Boolean Implements ISuspendable.IsSuspended
		Get
			Return 0 < _suspendCount
		End Get
	End Property

	''' <summary>
	''' The Suspending state is raised only on the 0→1 transition. For example, two calls give a
	''' count of 2 and a single event. The returned disposable calls Resume.
	''' </summary>
	Public Function BeginSuspend() As IDisposable Implements ISuspendable.BeginSuspend
		ThrowIfDisposed()
		_suspendCount += 1
		If _suspendCount = 1 Then
			OnStateChanged(SuspendStateEventArgs.Suspending)
		End If
		Return New DisposableAction(AddressOf [Resume])
	End Function

	Public Sub [Resume]() Implements ISuspendable.Resume
		ThrowIfDisposed()
		' With a count of 0 this throws. It also throws when a handler calls Resume during the
		' final resume, where _resuming is true and the count is 1.
		If _suspendCount < 1 OrElse (_resuming AndAlso _suspendCount < 2) Then
			Throw New InvalidOperationException(StringTable.GetString(299297))
		End If
		Dim wasResuming As Boolean = _resuming
		_resuming = True
		Try
			' On the last outstanding Resume, q and then r are raised before the decrement, so
			' handlers still see IsSuspended as true.
			If _suspendCount = 1 AndAlso Not wasResuming Then
				NotifySuspended()
				NotifyResumed()
			End If
		Finally
			_resuming = wasResuming
			' The count is decremented in Finally, so a handler that throws still releases this
			' suspension.
			_suspendCount -= 1
		End Try
		If _suspendCount = 0 Then
			OnStateChanged(SuspendStateEventArgs.Unsuspending)
		End If
	End Sub

	Public Sub Add(ByVal item As ISuspendable2)
		ThrowIfDisposed()
		' The method rejects null, this instance itself, and any item already added. It then
		' subscribes to the child's three events.
		ArgumentGuard.NotNull(item, StringTable.GetString(641))
		If Object.ReferenceEquals(Me, item) Then
			Throw New ArgumentException(StringTable.GetString(299389))
		End If
		If Not _children.Add(item) Then
			Throw New ArgumentException(StringTable.GetString(299417), StringTable.GetString(641))
		End If
		AddHandler item.p, AddressOf HandleStateChanged
		AddHandler item.q, AddressOf HandleSuspended
		AddHandler item.r, AddressOf HandleResumed
		' If the child is already suspended, a Suspending change is simulated so that this
		' instance suspends along with it.
		If item.IsSuspended Then
			HandleStateChanged(item, SuspendStateEventArgs.Suspending)
		End If
	End Sub

	Public Function Remove(ByVal item As ISuspendable2) As Boolean
		ThrowIfDisposed()
		ArgumentGuard.NotNull(item, StringTable.GetString(641))
		' Removing a child releases any suspension taken for it, which may bring this instance
		' back to unsuspended.
		If _children.Remove(item) Then
			RemoveHandler item.p, AddressOf HandleStateChanged
			RemoveHandler item.q, AddressOf HandleSuspended
			RemoveHandler item.r, AddressOf HandleResumed
			ReleaseSuspension(item)
			Return True
		End If
		Return False
	End Function

	Protected Sub OnStateChanged(ByVal e As SuspendStateEventArgs)
		RaiseEvent p(Me, e)
	End Sub

	Protected Sub OnResumed(ByVal e As EventArgs)
		RaiseEvent r(Me, e)
	End Sub

	Public Sub NotifyResumed()
		OnResumed(EventArgs.Empty)
	End Sub

	Protected Sub OnSuspended(ByVal e As EventArgs)
		RaiseEvent q(Me, e)
	End Sub

	Public Sub NotifySuspended()
		OnSuspended(EventArgs.Empty)
	End Sub

	Protected Sub HandleStateChanged(ByVal sender As Object, ByVal e As SuspendStateEventArgs)
		' Senders that are not current children are ignored.
		If TryCast(sender, ISuspendable2) IsNot Nothing AndAlso _children.Contains(DirectCast(sender, ISuspendable2)) Then
			Dim child As ISuspendable2 = DirectCast(sender, ISuspendable2)
			If e._isSuspending Then
				' The ContainsKey guard makes a repeated Suspending event from the same child
				' harmless. The disposable stored for the child calls Resume to balance the
				' BeginSuspend below, whose own returned disposable is discarded.
				If Not _suspensions.ContainsKey(child) Then
					_suspensions.Add(child, New DisposableAction(AddressOf [Resume]))
					BeginSuspend()
				End If
			Else
				ReleaseSuspension(child)
			End If
		End If
	End Sub

	Protected Sub HandleSuspended(ByVal sender As Object, ByVal e As EventArgs)
		' A child's suspended and resumed notifications are forwarded only when this instance's
		' count is exactly 1.
		If _suspendCount = 1 Then
			OnSuspended(e)
		End If
	End Sub

	Protected Sub HandleResumed(ByVal sender As Object, ByVal e As EventArgs)
		If _suspendCount = 1 Then
			OnResumed(e)
		End If
	End Sub

	Private Sub ReleaseSuspension(ByVal child As ISuspendable2)
		Dim suspension As IDisposable = Nothing
		If _suspensions.TryGetValue(child, suspension) Then
			' The entry is removed before Dispose runs, so it is gone even if the resulting Resume
			' throws.
			_suspensions.Remove(child)
			suspension.Dispose()
		End If
	End Sub

	<DebuggerStepThrough()>
	Protected Sub ThrowIfDisposed()
		If _disposed Then
			Throw New ObjectDisposedException(StringTable.GetString(299447))
		End If
	End Sub

	Protected Sub DisposeCore(ByVal disposing As Boolean)
		If Not _disposed Then
			If disposing Then
				' The loop iterates over a copy because Remove modifies _children. The loop also
				' runs before _disposed is set, so Remove's ThrowIfDisposed check still passes.
				For Each child As ISuspendable2 In CollectionHelper.ToList(Of ISuspendable2)(_children)
					Remove(child)
				Next
			End If
		End If
		_disposed = True
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		DisposeCore(True)
		GC.SuppressFinalize(Me)
	End Sub
End Class
