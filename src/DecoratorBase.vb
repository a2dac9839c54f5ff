''' <summary>
''' Holds a wrapped object that must not be Nothing and controls reads of it. The Decorated getter
''' calls EnsureAccessible, which throws NotSupportedException while the accessible flag is False.
''' IsDecoratedAccessible reports the flag without throwing, so callers such as GetUndecorated can
''' test it first. The flag is a protected, writable field, so derived classes may change access
''' after construction.
''' </summary>
Friend MustInherit Class DecoratorBase(Of T)
    Implements IDecorator(Of T)

    Protected ReadOnly _decorated As T
    Protected _isDecoratedAccessible As Boolean

    Public ReadOnly Property Decorated As T Implements IDecorator(Of T).Decorated
        Get
            Me.EnsureAccessible()
            Return Me._decorated
        End Get
    End Property

    Public ReadOnly Property IsDecoratedAccessible As Boolean Implements IDecorator(Of T).IsDecoratedAccessible
        Get
            Return Me._isDecoratedAccessible
        End Get
    End Property

    Public Sub New(ByVal decorated As T, Optional ByVal isDecoratedAccessible As Boolean = True)
        If decorated Is Nothing Then Throw New ArgumentNullException("decorated")

        Me._decorated = decorated
        Me._isDecoratedAccessible = isDecoratedAccessible
    End Sub

    Protected Friend Sub EnsureAccessible()
        If Not Me._isDecoratedAccessible Then
            Throw New NotSupportedException("The decorated object is not accessible.")
        End If
    End Sub

End Class
