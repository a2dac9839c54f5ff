Imports System.Threading

''' -------------------------------------------------------------------------
''' <summary>
''' A Pause Token
''' </summary>
''' -------------------------------------------------------------------------
Friend Structure PauseToken
	''' <summary>
	''' A default PauseToken has no source. It reports not paused, and WaitIfPausedAsync completes
	''' at once.
	''' </summary>
	Private ReadOnly _source As PauseTokenSource

	Public ReadOnly Property IsPaused As Boolean
		Get
			Return _source IsNot Nothing AndAlso _source.IsPaused
		End Get
	End Property

	Friend Sub New(ByVal source As PauseTokenSource)
		_source = source
	End Sub

	'''<summary>
	''' Returns a task that completes when the source is not paused.
	'''</summary>
	Public Function WaitIfPausedAsync() As Task
		' If the source resumes between this check and the next line, GetPausedTask returns the
		' completed task.
		If IsPaused Then
			Return _source.GetPausedTask()
		End If
		Return PauseTokenSource.CompletedTask
	End Function
End Structure

''' -------------------------------------------------------------------------
''' <summary>
''' A Pause Token Source
''' </summary>
''' -------------------------------------------------------------------------
Friend Class PauseTokenSource
	''' <summary>
	''' Nothing means running. A non-null source means paused, and its task completes on resume.
	''' </summary>
	Private _isPaused As TaskCompletionSource(Of Boolean)
	'''<summary>
	''' An already-completed task.
	'''</summary>
	Friend Shared ReadOnly CompletedTask As Task = TaskHelpers.FromResult(Of Boolean)(Task.Factory, True)
	Public ReadOnly Property IsPaused As Boolean
		Get
			Return Not (IsPausedMarker Is Nothing)
		End Get
	End Property

	Public ReadOnly Property Token As PauseToken
		Get
			Return New PauseToken(Me)
		End Get
	End Property

	Private Property IsPausedMarker As TaskCompletionSource(Of Boolean)
		Get
			Return VolatileReference.Read(Of TaskCompletionSource(Of Boolean))(_isPaused)
		End Get
		Set(ByVal value As TaskCompletionSource(Of Boolean))
			VolatileReference.Write(Of TaskCompletionSource(Of Boolean))(_isPaused, value)
		End Set
	End Property


	'''<summary>
	''' Pauses this source.
	''' </summary>
	Public Sub Pause()
		' The marker is installed only when none exists. Repeated Pause calls keep one marker, so
		' all waiters share one task.
		Interlocked.CompareExchange(_isPaused, New TaskCompletionSource(Of Boolean), Nothing)
	End Sub

	'''<summary>
	''' Resumes this source.
	''' </summary>
	Public Sub [Resume]()
		' The loop retries when the marker changed between the read and the swap. Only the thread
		' that wins the swap completes the marker, so SetResult runs once.
		While True
			Dim oldValue = IsPausedMarker
			If oldValue Is Nothing Then
				Return
			End If

			If Interlocked.CompareExchange(_isPaused, Nothing, oldValue) Is oldValue Then
				' The marker is cleared before waiters are released, so they observe IsPaused as
				' False.
				oldValue.SetResult(True)
				Return
			End If
		End While
	End Sub

	'''<summary>
	''' Returns a task that completes when this source is resumed, or an already-completed task if this source is not paused.
	'''</summary>
	Friend Function GetPausedTask() As Task
		Dim oldValue = IsPausedMarker
		Return If(oldValue Is Nothing, CompletedTask, oldValue.Task)
	End Function
End Class
