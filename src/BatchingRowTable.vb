''' <summary>
''' Exposes the base table's suspension as a public pair: BeginSuspendDisposable starts a suspension
''' and returns its disposable handle, and EndSuspendDisposable resumes it.
''' </summary>
Friend Class BatchingRowTable(Of I As Structure, J)
    Inherits NotifyingRowTable(Of I, J)
    Implements ISuspendableTable(Of I, J)

    Public Sub New(ByVal table As IObservableTable(Of I, J))
        MyBase.New(table, True)
    End Sub

    Public Function BeginSuspendDisposable() As IDisposable Implements ISuspendableTable(Of I, J).BeginSuspendDisposable
        Return EnsureAccessible()
    End Function

    Public Sub EndSuspendDisposable() Implements ISuspendableTable(Of I, J).EndSuspendDisposable
        EndSuspension()
    End Sub

End Class
