''' <summary>
''' Creates tasks that have already failed.
''' </summary>
Friend NotInheritable Class TaskExceptionFactory

	Private Sub New()
	End Sub

	''' <summary>
	''' A task faulted with all the given exceptions.
	''' </summary>
	Public Shared Function FromExceptions(Of TResult)(ByVal exceptions As IEnumerable(Of Exception)) As Task(Of TResult)
		ArgumentGuard.c(exceptions, StringTable.a(52021))
		Dim source As New TaskCompletionSource(Of TResult)()
		source.SetException(exceptions)
		Return source.Task
	End Function

End Class
