''' <summary>
''' Keeps the targets of an event and calls the handler once for each target when the event is
''' raised. tl adds a target, tn removes one and tm raises the event.
''' </summary>
Friend MustInherit Class EventSource(Of TTarget, TEventArgs As EventArgs)
	Implements IDisposable

	Private ReadOnly _handler As Action(Of TTarget, Object, TEventArgs)
	Private ReadOnly _targets As New List(Of TTarget)()
	Private _disposed As Boolean

	Protected Sub New(ByVal handler As Action(Of TTarget, Object, TEventArgs))
		ArgumentGuard.c(handler, StringTable.a(75006))
		Me._handler = handler
	End Sub

	Public ReadOnly Property AnyHandler As Boolean
		Get
			Return 0 < Me._targets.Count
		End Get
	End Property

	''' <summary>
	''' Adds a target. A Nothing target is ignored. The slot is handed to OnFirstTarget when this is
	''' the first target.
	''' </summary>
	Public Sub tl(ByVal target As TTarget, ByVal slot As Integer)
		If target Is Nothing Then Return
		Me._targets.Add(target)
		If Me._targets.Count = 1 Then
			Me.OnFirstTarget(slot)
		End If
	End Sub

	''' <summary>
	''' Removes the last added target equal to the given one; a target that was never added changes
	''' nothing. Without a comparer the default equality is used, so equal delegates match.
	''' </summary>
	Public Sub tn(ByVal target As TTarget, ByVal comparer As IEqualityComparer(Of TTarget))
		If target Is Nothing Then Return
		If comparer Is Nothing Then comparer = EqualityComparer(Of TTarget).Default
		For index As Integer = Me._targets.Count - 1 To 0 Step -1
			If comparer.Equals(Me._targets(index), target) Then
				Me._targets.RemoveAt(index)
				If Me._targets.Count = 0 Then
					Me.OnLastTargetRemoved()
				End If
				Return
			End If
		Next
	End Sub

	''' <summary>
	''' Calls the handler for a copy of the targets, so handlers may add or remove targets. When
	''' onError is given, an exception of one handler goes to it and the others still run.
	''' </summary>
	Public Sub tm(ByVal sender As Object, ByVal e As TEventArgs, ByVal onError As Action(Of Exception))
		For Each target As TTarget In Me._targets.ToList()
			If onError Is Nothing Then
				Me._handler.Invoke(target, sender, e)
			Else
				Try
					Me._handler.Invoke(target, sender, e)
				Catch ex As Exception
					onError.Invoke(ex)
				End Try
			End If
		Next
	End Sub

	Protected Overridable Sub OnFirstTarget(ByVal slot As Integer)
	End Sub

	Protected Overridable Sub OnLastTargetRemoved()
	End Sub

	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		If Not Me._disposed AndAlso disposing AndAlso 0 < Me._targets.Count Then
			Me._targets.Clear()
			Me.OnLastTargetRemoved()
		End If
		Me._disposed = True
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Me.Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

End Class

''' <summary>
''' An event source that only keeps its targets.
''' </summary>
Friend Class DelegateEventSource(Of TTarget, TEventArgs As EventArgs)
	Inherits EventSource(Of TTarget, TEventArgs)

	Public Sub New(ByVal handler As Action(Of TTarget, Object, TEventArgs))
		MyBase.New(handler)
	End Sub

End Class

''' <summary>
''' An event source that takes an instance from the getter when its first target arrives, and hands
''' it back to the releaser when its last target leaves, for example a subscription to the table
''' the events come from.
''' </summary>
Friend Class ChangeEventRegistry(Of TInstance, TTarget, TEventArgs As EventArgs)
	Inherits EventSource(Of TTarget, TEventArgs)

	Private ReadOnly _instanceGetter As Func(Of Integer, TInstance)
	Private ReadOnly _instanceReleaser As Action(Of TInstance)
	Private _instance As TInstance
	Private _hasInstance As Boolean

	Public Sub New(ByVal handler As Action(Of TTarget, Object, TEventArgs), ByVal instanceGetter As Func(Of Integer, TInstance), ByVal instanceReleaser As Action(Of TInstance))
		MyBase.New(handler)
		ArgumentGuard.c(instanceGetter, StringTable.a(75006))
		ArgumentGuard.c(instanceReleaser, StringTable.a(75006))
		Me._instanceGetter = instanceGetter
		Me._instanceReleaser = instanceReleaser
	End Sub

	Protected Overrides Sub OnFirstTarget(ByVal slot As Integer)
		Me._instance = Me._instanceGetter.Invoke(slot)
		Me._hasInstance = True
	End Sub

	Protected Overrides Sub OnLastTargetRemoved()
		If Me._hasInstance Then
			Dim instance As TInstance = Me._instance
			Me._hasInstance = False
			Me._instance = Nothing
			Me._instanceReleaser.Invoke(instance)
		End If
	End Sub

End Class

''' <summary>
''' A registry whose instance is itself a target, for example the handler attached to the source.
''' </summary>
Friend Class HandlerRegistry(Of TTarget, TEventArgs As EventArgs)
	Inherits ChangeEventRegistry(Of TTarget, TTarget, TEventArgs)

	Public Sub New(ByVal handler As Action(Of TTarget, Object, TEventArgs), ByVal instanceGetter As Func(Of Integer, TTarget), ByVal instanceReleaser As Action(Of TTarget))
		MyBase.New(handler, instanceGetter, instanceReleaser)
	End Sub

End Class
