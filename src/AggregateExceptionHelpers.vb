Friend Module AggregateExceptionHelpers
	''' -------------------------------------------------------------------------
	''' <summary>
	''' Returns a faulted task holding the inner exceptions
	''' of an aggregate exception
	''' </summary>
	''' <typeparam name="TResult">the return type</typeparam>
	''' <param name="ex">some exception</param>
	''' <returns>faulted task</returns>
	''' -------------------------------------------------------------------------
	Public Function ToFaultedTask(Of TResult)(ByVal ex As AggregateException) As Task(Of TResult)
		Dim faulted As Task(Of TResult) = TaskExceptionFactory.FromExceptions(Of TResult)(ex.InnerExceptions)
		' Reading Exception marks the fault as observed. The returned task then does not escalate
		' as an unobserved task exception when it is finalized.
		Dim observed As AggregateException = faulted.Exception
		Return faulted
	End Function
End Module
