''' <summary>
''' Base for counters: subclasses supply Sum and OnInitialized. This class owns the handler list for
''' total changes, the disposed and initialized flags, and a SuspendableSubscriptions helper. The
''' helper's p, q and r events are caught through Handles clauses and re-raised as this object's own
''' events through overridable On methods. Suspend and Track hand suspension work to the helper, and
''' IsSuspended reads the helper's state.
''' </summary>
Friend MustInherit Class ObservableBase
    Implements ICounter

    Private _isInitialized As Boolean = False
    Private ReadOnly _countChangedHandlers As New List(Of CountChangedHandler)()
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach to it when it is created.
    ''' </summary>
    Private WithEvents suspendHelper As New SuspendableSubscriptions()
    Private _isDisposed As Boolean

    Public MustOverride ReadOnly Property Sum As Integer Implements ICounter.Sum

    Protected MustOverride Sub OnInitialized()

    ''' <summary>
    ''' OnSubscriptionChanged runs when the first handler is added and when the last one is removed.
    ''' Nothing handlers are ignored, and handlers run over a copy of the list.
    ''' </summary>
    Public Custom Event k As CountChangedHandler Implements ICounter.k
        AddHandler(ByVal value As CountChangedHandler)
            If value IsNot Nothing Then
                _countChangedHandlers.Add(value)
                If _countChangedHandlers.Count = 1 Then
                    OnSubscriptionChanged()
                End If
            End If
        End AddHandler
        RemoveHandler(ByVal value As CountChangedHandler)
            If value IsNot Nothing Then
                If _countChangedHandlers.Remove(value) AndAlso _countChangedHandlers.Count <= 0 Then
                    OnSubscriptionChanged()
                End If
            End If
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As CountChangedEventArgs)
            For Each handler As CountChangedHandler In _countChangedHandlers.ToList()
                handler.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event

    Public ReadOnly Property IsDisposed As Boolean Implements ICounter.IsDisposed
        Get
            Return _isDisposed
        End Get
    End Property

    Public ReadOnly Property IsInitialized As Boolean Implements ICounter.IsInitialized
        Get
            Return _isInitialized
        End Get
    End Property

    ''' <summary>
    ''' Lets subclasses skip buffering work when nobody listens for total changes.
    ''' </summary>
    Protected Overridable ReadOnly Property AnySumChangeHandler As Boolean
        Get
            Return 0 < _countChangedHandlers.Count
        End Get
    End Property

    Public Overridable ReadOnly Property IsSuspended As Boolean Implements ICounter.IsSuspended
        Get
            Return suspendHelper.IsSuspended
        End Get
    End Property

    Public Event p As ChangeEventHandler Implements ICounter.p

    Public Event q As EventHandler Implements ICounter.q

    Public Event r As EventHandler Implements ICounter.r

    ''' <summary>
    ''' Throws once disposed. The flag is set before OnInitialized is called, so that method runs at
    ''' most once and is not retried even if it throws.
    ''' </summary>
    Public Sub Initialize() Implements ICounter.Initialize
        EnsureNotDisposed()
        If Not _isInitialized Then
            _isInitialized = True
            OnInitialized()
        End If
    End Sub

    ''' <summary>
    ''' A zero Delta is dropped, so listeners are not called for a change that nets to nothing.
    ''' </summary>
    Protected Overridable Sub OnCountChange(ByVal e As CountChangedEventArgs)
        If e.Delta <> 0 Then
            RaiseEvent k(Me, e)
        End If
    End Sub

    Protected Overridable Sub OnSubscriptionChanged()
    End Sub

    Protected Overridable Sub OnSumChanged(ByVal e As SuspendStateEventArgs)
        RaiseEvent p(Me, e)
    End Sub

    Protected Function Suspend() As IDisposable
        Return suspendHelper.BeginSuspend()
    End Function

    Protected Overridable Sub OnChanged(ByVal e As EventArgs)
        RaiseEvent q(Me, e)
    End Sub

    Protected Overridable Sub OnUpdated(ByVal e As EventArgs)
        RaiseEvent r(Me, e)
    End Sub

    Protected Overridable Sub HandleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles suspendHelper.q
        OnChanged(e)
    End Sub

    Protected Overridable Sub HandleUpdated(ByVal sender As Object, ByVal e As EventArgs) Handles suspendHelper.r
        OnUpdated(e)
    End Sub

    ''' <summary>
    ''' CountTracker overrides this to flush held changes before the event goes out.
    ''' </summary>
    Protected Overridable Sub HandleSumChanged(ByVal sender As Object, ByVal e As SuspendStateEventArgs) Handles suspendHelper.p
        OnSumChanged(e)
    End Sub

    Protected Sub Track(ByVal item As ISuspendable2)
        suspendHelper.Add(item)
    End Sub

    <DebuggerStepThrough()>
    Protected Sub EnsureNotDisposed()
        If _isDisposed Then
            Throw New ObjectDisposedException(StringTable.a(321497))
        End If
    End Sub

    <DebuggerStepThrough()>
    Protected Sub EnsureInitialized()
        If Not _isInitialized Then
            Throw New InvalidOperationException(StringTable.a(321493))
        End If
    End Sub

    ''' <summary>
    ''' A call with disposing False only sets the flag. The helper is disposed once, on the first
    ''' Dispose(True).
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not _isDisposed Then
            If disposing Then
                suspendHelper.Dispose()
            End If
        End If
        _isDisposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
