' Decorates an observable table and republishes its row changes, suspension state and Modified and
' Refreshed signals. RowsChanged handlers live in an aggregated event source. The
' SuspendableSubscriptions helper drives it: on suspending the source's pi is called, and on
' resuming b then pj, before SuspendStateChanged is re-raised. EnsureAccessible begins a
' suspension and returns its disposable, and EndSuspension resumes it. Derived classes attach
' OnChildRowsChanged to the decorated table and publish through NotifyRowsChanged.
Partial Friend Class NotifyingRowTable(Of I As Structure, J)
    Inherits DecoratorBase(Of IObservableTable(Of I, J))
    Implements IDisposable, IObservableTable(Of I, J)

    ''' <summary>
    ''' WithEvents lets the Handles clauses below receive the helper's p, q and r events.
    ''' </summary>
    Private WithEvents suspendHelper As SuspendableSubscriptions
    Private ReadOnly _handlerRegistry As HandlerRegistry(Of RowsChangedHandler(Of I, J), ChangeSet2(Of I, J))
    Private ReadOnly _rowsChangedSource As AggregatedEventSource(Of RowsChangedHandler(Of I, J), ChangeSet2(Of I, J))
    Private ReadOnly _comparer As IComparer(Of J)
    Private _isDisposed As Boolean

    ''' <summary>
    ''' These events implement the interface members p, q and r, so callers using the interface see
    ''' them under those names.
    ''' </summary>
    Public Event SuspendStateChanged As ChangeEventHandler Implements IObservableTable(Of I, J).p
    Public Event Modified As EventHandler Implements IObservableTable(Of I, J).q
    Public Event Refreshed As EventHandler Implements IObservableTable(Of I, J).r

    Public Overridable ReadOnly Property Comparer As IComparer(Of J) Implements IObservableTable(Of I, J).Comparer
        Get
            Return _comparer
        End Get
    End Property

    Public ReadOnly Property IsSuspended As Boolean Implements IObservableTable(Of I, J).IsSuspended
        Get
            Return suspendHelper.IsSuspended
        End Get
    End Property

    Protected ReadOnly Property AnyRowsChangedHandler As Boolean
        Get
            Return _rowsChangedSource.AnyHandler
        End Get
    End Property

    ''' <summary>
    ''' When True, Dispose also detaches IgnoreRowsChanged from RowsChanged.
    ''' </summary>
    Protected Overridable ReadOnly Property ForceRowsChangeEventHandler As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overridable Function GetEnumerator() As IEnumerator(Of J) Implements IEnumerable(Of J).GetEnumerator
        Return _decorated.GetEnumerator()
    End Function

    Public Custom Event RowsChanged As RowsChangedHandler(Of I, J) Implements IObservableTable(Of I, J).s
        AddHandler(ByVal value As RowsChangedHandler(Of I, J))
            ' Adding, removing and raising all go through the aggregated source rather than a
            ' delegate field, so AnyRowsChangedHandler reads the same registry.
            _rowsChangedSource.tl(value, 0)
        End AddHandler
        RemoveHandler(ByVal value As RowsChangedHandler(Of I, J))
            _rowsChangedSource.tn(value, Nothing)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ChangeSet2(Of I, J))
            _rowsChangedSource.tm(sender, e, Nothing)
        End RaiseEvent
    End Event

    Protected Overridable Sub NotifyRowsChanged(ByVal changes As ChangeSet2(Of I, J))
        ' An empty change set raises nothing from here.
        If 0 < changes.b.Count Then
            _rowsChangedSource.tm(Me, changes, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Republishes the decorated table's changes with this table as sender; overrides can update
    ''' local state first and then call this.
    ''' </summary>
    Protected Overridable Sub OnChildRowsChanged(ByVal sender As Object, ByVal changes As ChangeSet2(Of I, J))
        NotifyRowsChanged(changes)
    End Sub

    ''' <summary>
    ''' Hides the DecoratorBase member of the same name for callers through this type; it starts a
    ''' suspension and returns the helper's handle for it.
    ''' </summary>
    Protected Shadows Function EnsureAccessible() As IDisposable
        Return suspendHelper.BeginSuspend()
    End Function

    Protected Sub EndSuspension()
        suspendHelper.Resume()
    End Sub

    Protected Overridable Sub SubscribeRowsChanged(ByVal handler As RowsChangedHandler(Of I, J))
        ' Attaches straight to the decorated table's s event, which is the interface name of
        ' RowsChanged.
        AddHandler _decorated.s, handler
    End Sub

    Protected Overridable Sub UnsubscribeRowsChanged(ByVal handler As RowsChangedHandler(Of I, J))
        RemoveHandler _decorated.s, handler
    End Sub

    Protected Overridable Sub RaiseSuspendStateChanged(ByVal e As SuspendStateEventArgs)
        RaiseEvent SuspendStateChanged(Me, e)
    End Sub

    Protected Sub RaiseModified(ByVal e As EventArgs)
        RaiseEvent Modified(Me, e)
    End Sub

    Protected Sub RaiseRefreshed(ByVal e As EventArgs)
        RaiseEvent Refreshed(Me, e)
    End Sub

    Protected Overridable Sub ForwardModified(ByVal sender As Object, ByVal e As EventArgs) Handles suspendHelper.q
        RaiseModified(e)
    End Sub

    Protected Overridable Sub ForwardRefreshed(ByVal sender As Object, ByVal e As EventArgs) Handles suspendHelper.r
        Dim pending As Boolean = _rowsChangedSource.a()
        ' Refreshed is raised once, then raised again each time the source's a() returns True
        ' after a raise.
        Do
            RaiseRefreshed(e)
        Loop While _rowsChangedSource.a()
    End Sub

    Protected Overridable Sub HandleSuspendStateChanged(ByVal sender As Object, ByVal e As SuspendStateEventArgs) Handles suspendHelper.p
        ' The source is updated first, and SuspendStateChanged listeners hear of the change only
        ' afterwards; the order b then pj on resume is kept.
        If e._isSuspending Then
            _rowsChangedSource.pi()
        Else
            _rowsChangedSource.b()
            _rowsChangedSource.pj()
        End If
        RaiseSuspendStateChanged(e)
    End Sub

    ''' <summary>
    ''' Reports a suspend followed at once by a resume, running HandleSuspendStateChanged for both
    ''' states.
    ''' </summary>
    Protected Sub FlushSuspension()
        suspendHelper.NotifySuspended()
        suspendHelper.NotifyResumed()
    End Sub

    Protected Sub QueueSuspended(ByVal item As ISuspendable2)
        suspendHelper.Add(item)
    End Sub

    Protected Overridable Sub HandleSourceChanged(ByVal sender As Object, ByVal e As StateChangedEventArgs)
    End Sub

    Protected Overridable Sub HandleSourceReset(ByVal sender As Object, ByVal e As StateChangedEventArgs)
    End Sub

    ''' <summary>
    ''' The returned delegate targets the same instance and method as the attached one, so VB
    ''' delegate equality lets it be passed to UnsubscribeRowsChanged later.
    ''' </summary>
    Private Function SubscribeToSource() As RowsChangedHandler(Of I, J)
        SubscribeRowsChanged(AddressOf OnChildRowsChanged)
        Return New RowsChangedHandler(Of I, J)(AddressOf OnChildRowsChanged)
    End Function

    Private Shared Sub InvokeHandler(ByVal handler As RowsChangedHandler(Of I, J), ByVal sender As Object, ByVal e As ChangeSet2(Of I, J))
        ' A Nothing handler is rejected through ArgumentGuard before any call.
        ArgumentGuard.c(handler, StringTable.a(75006))
        handler(sender, e)
    End Sub

    Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

    ''' <summary>
    ''' A no-op handler; Dispose removes it when ForceRowsChangeEventHandler is True.
    ''' </summary>
    Private Sub IgnoreRowsChanged(ByVal sender As Object, ByVal e As ChangeSet2(Of I, J))
    End Sub

    Protected ReadOnly Property IsDisposed As Boolean
        Get
            Return _isDisposed
        End Get
    End Property

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' _isDisposed is set on every call, so cleanup runs only if the first call passes
        ' disposing as True; a Dispose(True) after Dispose(False) skips it.
        If Not _isDisposed Then
            If disposing Then
                RemoveHandler _rowsChangedSource.m, AddressOf HandleSourceChanged
                RemoveHandler _rowsChangedSource.n, AddressOf HandleSourceReset
                If ForceRowsChangeEventHandler Then
                    RemoveHandler RowsChanged, AddressOf IgnoreRowsChanged
                End If
                _handlerRegistry.Dispose()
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
