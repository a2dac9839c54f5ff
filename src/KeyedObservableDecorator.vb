''' <summary>
''' Adds disposal to a keyed forwarding counter. Dispose(True) removes all five forwarding handlers
''' from the wrapped object and then disposes it, so no further events reach this wrapper. Because
''' _disposed is then set, any later call does nothing.
''' </summary>
Friend Class KeyedObservableDecorator(Of TKey)
    Inherits KeyedForwardingCounter(Of TKey)
    Implements IKeyedObservable(Of TKey), IDecorator(Of IKeyedObservable(Of TKey))

    Private _disposed As Boolean

    Public Shadows ReadOnly Property Decorated As IKeyedObservable(Of TKey) Implements IDecorator(Of IKeyedObservable(Of TKey)).Decorated
        Get
            EnsureAccessible()
            Return DirectCast(MyBase._decorated, IKeyedObservable(Of TKey))
        End Get
    End Property

    Public Shadows ReadOnly Property IsDecoratedAccessible As Boolean Implements IDecorator(Of IKeyedObservable(Of TKey)).IsDecoratedAccessible
        Get
            Return _isDecoratedAccessible
        End Get
    End Property

    Public Sub New(ByVal decorated As IKeyedObservable(Of TKey), Optional ByVal isDecoratedAccessible As Boolean = True)
        MyBase.New(decorated, isDecoratedAccessible)
    End Sub

    Protected Shadows ReadOnly Property _decorated As IKeyedObservable(Of TKey)
        Get
            Return DirectCast(MyBase._decorated, IKeyedObservable(Of TKey))
        End Get
    End Property

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not _disposed Then
            If disposing Then
                RemoveHandler _decorated.b, AddressOf HandleKeyCountChanged
                RemoveHandler _decorated.k, AddressOf HandleCountChanged
                RemoveHandler _decorated.p, AddressOf HandleSumChanged
                RemoveHandler _decorated.q, AddressOf HandleChanged
                RemoveHandler _decorated.r, AddressOf HandleUpdated
                _decorated.Dispose()
            End If
        End If
        ' Set whatever disposing is, so a call with False also stops a later Dispose(True) from
        ' removing handlers or disposing the wrapped object.
        _disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
