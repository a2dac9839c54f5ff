Friend Module TaskHelpers
	''' -------------------------------------------------------------------------
	''' <summary>
	''' Creates a completed task.
	''' http://blogs.msdn.com/b/pfxteam/archive/2010/08/19/10048290.aspx
	''' </summary>
	''' <typeparam name="TResult">Specifies the type of payload contained in the task.</typeparam>
	''' <param name="factory">The task factory.</param>
	''' <param name="result">The result value to store into the completed task.</param>
	''' <returns>A task that has completed with the specified value.</returns>
	''' -------------------------------------------------------------------------
	Public Function FromResult(Of TResult)(ByVal factory As TaskFactory, ByVal result As TResult) As Task(Of TResult)
		' The task is already completed with result when returned, so continuations attached to it
		' run without waiting.
		Dim tcs = New TaskCompletionSource(Of TResult)()
		tcs.SetResult(result)
		Return tcs.Task
	End Function
End Module
