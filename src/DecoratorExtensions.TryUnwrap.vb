Partial Friend Module DecoratorExtensions

	''' <summary>
	''' Walks inward from the decorator, through layers that expose what they wrap, to the first
	''' object that is a TResult, the decorator itself included. Returns False and leaves result
	''' alone when there is none.
	''' </summary>
	Public Function TryUnwrapTo(Of T, TResult)(ByVal decorator As IDecorator(Of T), ByRef result As TResult) As Boolean
		Dim current As Object = decorator
		While current IsNot Nothing
			If TypeOf current Is TResult Then
				result = DirectCast(current, TResult)
				Return True
			End If
			Dim layer As IDecorator(Of T) = TryCast(current, IDecorator(Of T))
			If layer Is Nothing OrElse Not layer.IsDecoratedAccessible Then Exit While
			current = layer.Decorated
		End While
		Return False
	End Function

End Module
