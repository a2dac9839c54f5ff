''' <summary>
''' Forwarding counter for plain ICounter objects that adds disposal. On the first Dispose(True), it
''' removes its k, p, q and r handlers from the wrapped counter and disposes that counter. The
''' _disposed flag then makes later calls no-ops; Dispose(False) also sets it.
''' </summary>
Friend Class ObservableDecorator
    Inherits ForwardingCounter
    Implements ICounter, IDecorator(Of ICounter)

    Private _disposed As Boolean

    Public Shadows ReadOnly Property Decorated As ICounter Implements IDecorator(Of ICounter).Decorated
        Get
            ' Reads through the base Decorated accessor and casts the result to ICounter.
            Return DirectCast(MyBase.Decorated, ICounter)
        End Get
    End Property

    Public Shadows ReadOnly Property IsDecoratedAccessible As Boolean Implements IDecorator(Of ICounter).IsDecoratedAccessible
        Get
            Return _isDecoratedAccessible
        End Get
    End Property

    Protected Shadows ReadOnly Property _decorated As ICounter
        Get
            Return DirectCast(MyBase._decorated, ICounter)
        End Get
    End Property

    Public Sub New(ByVal decorated As ICounter, Optional ByVal isDecoratedAccessible As Boolean = True)
        MyBase.New(decorated, isDecoratedAccessible)
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not _disposed Then
            If disposing Then
                RemoveHandler _decorated.k, AddressOf HandleCountChanged
                RemoveHandler _decorated.p, AddressOf HandleSumChanged
                RemoveHandler _decorated.q, AddressOf HandleChanged
                RemoveHandler _decorated.r, AddressOf HandleUpdated
                _decorated.Dispose()
            End If
        End If
        _disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
