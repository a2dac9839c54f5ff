''' <summary>
''' Holds a function to be called later.
''' </summary>
Friend Class DeferredInvoker(Of T)

	Private ReadOnly _function As Func(Of T)

	Public Sub New(ByVal [function] As Func(Of T))
		ArgumentGuard.c([function], StringTable.a(75006))
		Me._function = [function]
	End Sub

	''' <summary>
	''' Calls the function and returns its result; each call calls it again.
	''' </summary>
	Public Function Invoke() As T
		Return Me._function.Invoke()
	End Function

End Class
