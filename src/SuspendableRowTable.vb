''' <summary>
''' Exposes a DataTable through the base table class, and implements the suspendable row table
''' interface by handing the start and end of a suspension to base class members.
''' </summary>
Friend Class SuspendableRowTable(Of I As Structure, J)
    Inherits TableBase(Of I, J)
    Implements ISuspendableRowTable(Of I, J)

    Public Sub New(ByVal table As DataTable(Of I, J))
        ' Every instance is built the same way: only the table varies, while the second base
        ' argument is always Nothing and both flags are fixed.
        MyBase.New(table, Nothing, True, False)
    End Sub

    ''' <summary>
    ''' This delegates to EnsureAccessible. EndSuspendDisposable ends the suspension through
    ''' EndSuspension.
    ''' </summary>
    Public Function BeginSuspendDisposable() As IDisposable Implements ISuspendableRowTable(Of I, J).BeginSuspendDisposable
        Return EnsureAccessible()
    End Function

    Public Sub EndSuspendDisposable() Implements ISuspendableRowTable(Of I, J).EndSuspendDisposable
        EndSuspension()
    End Sub

End Class
