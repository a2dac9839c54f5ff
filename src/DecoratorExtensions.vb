' Peels decorator layers. GetUndecorated follows Decorated while the current decorator is
' accessible and its inner object is itself an IDecorator(Of T), then returns the innermost
' Decorated; a DecoratorBase that refuses access throws NotSupportedException at that last read.
' UnwrapDecorator returns non-decorators unchanged. UnwrapTo returns whatever TryUnwrapTo leaves
' in a result that starts as Nothing.
Partial Friend Module DecoratorExtensions

    Public Function GetUndecorated(Of T)(ByVal decorator As IDecorator(Of T)) As T
        If decorator Is Nothing Then Throw New ArgumentNullException("decorator")

        While decorator.IsDecoratedAccessible AndAlso TypeOf decorator.Decorated Is IDecorator(Of T)
            decorator = DirectCast(decorator.Decorated, IDecorator(Of T))
        End While

        Return decorator.Decorated
    End Function

    Public Function UnwrapDecorator(Of T)(ByVal decorator As T) As T
        If TypeOf decorator Is IDecorator(Of T) Then
            Return GetUndecorated(Of T)(DirectCast(decorator, IDecorator(Of T)))
        Else
            Return decorator
        End If
    End Function

    Public Function UnwrapTo(Of T, TResult)(ByVal decorator As IDecorator(Of T)) As TResult
        Dim result As TResult = Nothing
        TryUnwrapTo(Of T, TResult)(decorator, result)
        Return result
    End Function

End Module
