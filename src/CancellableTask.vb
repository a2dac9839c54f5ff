Imports System.Threading

''' <summary>
''' A query that runs as a task and gives its result.
''' </summary>
Friend Class QueryTask(Of T)
	Inherits Task(Of T)

	Public Sub New(ByVal query As Func(Of T))
		MyBase.New(query)
	End Sub

End Class

''' <summary>
''' The outcome of a task: whether it ended without error or cancellation, and its value then.
''' </summary>
Friend Class TaskResult(Of T)

	Private ReadOnly _isSuccess As Boolean
	Private ReadOnly _value As T

	Public Sub New(ByVal isSuccess As Boolean, ByVal value As T)
		Me._isSuccess = isSuccess
		Me._value = value
	End Sub

	Public ReadOnly Property IsSuccess As Boolean
		Get
			Return Me._isSuccess
		End Get
	End Property

	Public ReadOnly Property Value As T
		Get
			Return Me._value
		End Get
	End Property

End Class

''' <summary>
''' Runs a query task for a window and waits for it while the window keeps handling its messages.
''' With AllowCancel, closing the window or cancelling the token ends the wait without a result.
''' </summary>
Friend Class CancellableTask(Of T)

	Private ReadOnly _factory As Func(Of QueryTask(Of T))
	Private ReadOnly _cancellation As CancellationTokenSource
	Private _allowCancel As Boolean

	Public Sub New(ByVal factory As Func(Of QueryTask(Of T)), ByVal cancellation As CancellationTokenSource)
		ArgumentGuard.c(factory, StringTable.a(75006))
		Me._factory = factory
		Me._cancellation = If(cancellation, New CancellationTokenSource())
	End Sub

	Public Property AllowCancel As Boolean
		Get
			Return Me._allowCancel
		End Get
		Set(ByVal value As Boolean)
			Me._allowCancel = value
		End Set
	End Property

	''' <summary>
	''' Starts the query and waits until it ends, or with AllowCancel until the owner is closed or
	''' the token is cancelled, or until the timeout passes.
	''' </summary>
	Public Function b(ByVal owner As Control, ByVal timeout As TimeSpan?) As TaskResult(Of T)
		Dim task As QueryTask(Of T) = Me._factory.Invoke()
		If task Is Nothing Then Return New TaskResult(Of T)(False, Nothing)
		If task.Status = TaskStatus.Created Then task.Start()
		Dim started As DateTime = DateTime.UtcNow
		While Not task.IsCompleted
			If Me._allowCancel AndAlso (Me._cancellation.IsCancellationRequested OrElse (owner IsNot Nothing AndAlso owner.IsDisposed)) Then
				Return New TaskResult(Of T)(False, Nothing)
			End If
			If timeout.HasValue AndAlso timeout.Value < DateTime.UtcNow - started Then
				Return New TaskResult(Of T)(False, Nothing)
			End If
			Application.DoEvents()
			Thread.Sleep(10)
		End While
		If task.Status <> TaskStatus.RanToCompletion Then
			Return New TaskResult(Of T)(False, Nothing)
		End If
		Return New TaskResult(Of T)(True, task.Result)
	End Function

End Class

''' <summary>
''' Creates cancellable tasks.
''' </summary>
Friend NotInheritable Class zn

	Private Sub New()
	End Sub

	''' <summary>
	''' A cancellable task over the query the factory starts; without a token source a new one is
	''' used.
	''' </summary>
	Public Shared Function b(Of T)(ByVal factory As Func(Of QueryTask(Of T)), ByVal cancellation As CancellationTokenSource) As CancellableTask(Of T)
		Return New CancellableTask(Of T)(factory, cancellation)
	End Function

End Class
