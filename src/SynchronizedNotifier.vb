' Each value given to Notify is marshalled to the synchronization context captured at construction
' by posting it. On that context, the optional callback runs first and the Notified event is
' raised after it. Nothing is posted when neither a callback nor an event handler exists at the
' moment Notify is called.
Imports System.ComponentModel
Imports System.Threading

''' -------------------------------------------------------------------------
''' <summary>
''' Posts notifications to the synchronization context it was created on
''' </summary>
''' -------------------------------------------------------------------------
Friend Class SynchronizedNotifier(Of T)
	Implements INotifier(Of T)

	Private ReadOnly _context As SynchronizationContext
	Private ReadOnly _callback As Action(Of T)
	Private ReadOnly _postCallback As SendOrPostCallback

	Public Event Notified(ByVal sender As Object, ByVal value As T)

	Public Sub New()
		' The context is captured here, on the constructing thread, and is never replaced
		' afterwards.
		_context = AsyncOperationManager.SynchronizationContext
		_postCallback = New SendOrPostCallback(AddressOf OnPosted)
	End Sub

	Public Sub New(ByVal callback As Action(Of T))
		Me.New()
		ArgumentGuard.NotNull(callback, StringTable.GetString(75006))
		_callback = callback
	End Sub

	Protected Overridable Sub PostNotification(ByVal value As T)
		Dim callback As Action(Of T) = _callback
		' The callback and the event's delegate are read into locals, so the check uses one
		' consistent snapshot of each.
		Dim handler As NotifiedEventHandler = NotifiedEvent
		If callback IsNot Nothing OrElse handler IsNot Nothing Then
			_context.Post(_postCallback, value)
		End If
	End Sub

	Protected Sub Notify(ByVal value As T)
		PostNotification(value)
	End Sub

	Private Sub INotifier_Notify(ByVal value As T) Implements INotifier(Of T).Notify
		Notify(value)
	End Sub

	Private Sub OnPosted(ByVal state As Object)
		' The posted state is always the value that PostNotification boxed, so the cast back to T
		' matches.
		Dim value As T = DirectCast(state, T)
		Dim callback As Action(Of T) = _callback
		If callback IsNot Nothing Then
			callback(value)
		End If
		RaiseEvent Notified(Me, value)
	End Sub
End Class
