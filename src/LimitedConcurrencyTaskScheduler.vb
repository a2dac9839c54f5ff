Imports System.Threading
Imports System.Threading.Tasks

''' -----------------------------------------------------------------------------
''' <summary>
''' ThreadPool task scheduler
''' </summary>
''' <remarks>
''' http://stackoverflow.com/questions/9344470/synchronizationcontext-taskscheduler
''' </remarks>
''' -----------------------------------------------------------------------------
Friend Class LimitedConcurrencyTaskScheduler
	Inherits TaskScheduler

	''' <summary>
	''' This is per thread. Only pool threads currently inside ProcessQueuedTasks may run tasks
	''' inline.
	''' </summary>
	<ThreadStatic()>
	Private Shared g_currentThreadIsProcessingItems As Boolean

	Private ReadOnly _maxDegreeOfParallelism As Integer
	Private ReadOnly _tasks As LinkedList(Of Task) = New LinkedList(Of Task)()

	''' <summary>
	''' This counts the pool work items requested or running for this scheduler. It is read and
	''' written only under the lock on _tasks and never exceeds _maxDegreeOfParallelism.
	''' </summary>
	Private _delegatesQueuedOrRunning As Integer = 0

	Public NotOverridable Overrides ReadOnly Property MaximumConcurrencyLevel As Integer
		Get
			Return _maxDegreeOfParallelism
		End Get
	End Property

	Public Sub New(ByVal maxDegreeOfParallelism As Integer)
		' A limit of 0 would leave every queued task unrun.
		If maxDegreeOfParallelism < 1 Then
			Throw New ArgumentOutOfRangeException("maxDegreeOfParallelism")
		End If

		_maxDegreeOfParallelism = maxDegreeOfParallelism
	End Sub

	' Queues a task to the scheduler. 
	Protected NotOverridable Overrides Sub QueueTask(ByVal task As Task)
		' Add the task to the list of tasks to be processed.
		' If there aren't enough delegates currently queued or running to process tasks, schedule another. 
		SyncLock _tasks
			_tasks.AddLast(task)
			' At the limit, no worker is added. A running worker drains the list and picks up this
			' task.
			If _delegatesQueuedOrRunning < _maxDegreeOfParallelism Then
				_delegatesQueuedOrRunning += 1
				' Inform the ThreadPool that there's work to be executed for this scheduler. 
				ThreadPool.UnsafeQueueUserWorkItem(New WaitCallback(AddressOf ProcessQueuedTasks), Nothing)
			End If
		End SyncLock
	End Sub

	Private Sub ProcessQueuedTasks(ByVal state As Object)
		' Note that the current thread is now processing work items. 
		' This is necessary to enable inlining of tasks into this thread. 
		g_currentThreadIsProcessingItems = True
		Try
			' Process all available items in the queue. 
			While True
				Dim item As Task
				SyncLock _tasks
					' When there are no more items to be processed, 
					' note that we're done processing, and get out. 
					If _tasks.Count = 0 Then
						' The decrement happens under the same lock as the empty check. A task
						' queued just after this sees the freed slot and starts a new worker, so
						' no task is stranded.
						_delegatesQueuedOrRunning -= 1
						Return
					End If

					' Get the next item from the queue
					item = _tasks.First.Value
					' Tasks run in FIFO order, though up to the limit may run at once.
					_tasks.RemoveFirst()
				End SyncLock

				' Execute the task we pulled out of the queue 
				TryExecuteTask(item)
			End While

			' We're done processing items on the current thread 
		Finally
			g_currentThreadIsProcessingItems = False
		End Try
	End Sub

	' Attempts to execute the specified task on the current thread. 
	Protected NotOverridable Overrides Function TryExecuteTaskInline(ByVal task As Task, ByVal taskWasPreviouslyQueued As Boolean) As Boolean
		' If this thread isn't already processing a task, we don't support inlining 
		If Not g_currentThreadIsProcessingItems Then
			Return False
		End If

		' If the task was previously queued, remove it from the queue 
		If taskWasPreviouslyQueued Then
			' The task is removed first so a worker does not dequeue it again.
			TryDequeue(task)
		End If

		' Try to run the task. 
		Return TryExecuteTask(task)
	End Function

	' Attempt to remove a previously scheduled task from the scheduler. 
	Protected NotOverridable Overrides Function TryDequeue(ByVal task As Task) As Boolean
		SyncLock _tasks
			Return _tasks.Remove(task)
		End SyncLock
	End Function

	' Gets the tasks currently scheduled to this scheduler.  
	Protected NotOverridable Overrides Function GetScheduledTasks() As IEnumerable(Of Task)
		Dim lockTaken As Boolean = False
		Try
			' The debugger calls this without waiting for the lock. NotSupportedException tells it
			' the list is unavailable right now.
			Monitor.TryEnter(_tasks, lockTaken)
			If lockTaken Then
				Return _tasks.ToArray()
			Else
				Throw New NotSupportedException()
			End If
		Finally
			If lockTaken Then
				Monitor.Exit(_tasks)
			End If
		End Try
	End Function
End Class
