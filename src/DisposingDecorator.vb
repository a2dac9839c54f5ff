''' <summary>
''' Wraps a counter with ObservableDecorator and disposes one extra resource along with it. The
''' resource is disposed only on the first Dispose(True), judged by the wrapped counter's disposed
''' state read beforehand.
''' </summary>
Friend Class DisposingDecorator
    Inherits ObservableDecorator

    Private ReadOnly _resource As IDisposable

    Public Sub New(ByVal decorated As ICounter, ByVal resource As IDisposable)
        MyBase.New(decorated, True)
        ArgumentGuard.c(resource, StringTable.a(321513))
        _resource = resource
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Dim wasDisposed As Boolean = IsDisposed
        MyBase.Dispose(disposing)
        If Not wasDisposed Then
            If disposing Then
                _resource.Dispose()
            End If
        End If
    End Sub
End Class
