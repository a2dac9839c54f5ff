''' <summary>
''' Passes a wrapped ISumObservable through: properties read the wrapped object, Initialize calls
''' it, and its events are re-raised with this object as sender. Events p, q and r are subscribed in
''' the constructor for the object's lifetime. Event k is only subscribed while this object has its
''' own k handlers. Each re-raise goes through an overridable On method, which is where subclasses
''' hook in.
''' </summary>
Friend Class ForwardingCounter
    Inherits DecoratorBase(Of ISumObservable)
    Implements ISumObservable

    ''' <summary>
    ''' This object's own k subscribers; the wrapped object's k is subscribed only while this list
    ''' is non-empty.
    ''' </summary>
    Private ReadOnly _countChangedHandlers As New List(Of CountChangedHandler)()

    Public Overridable ReadOnly Property Sum As Integer Implements ISumObservable.Sum
        <DebuggerStepThrough()>
        Get
            Return _decorated.Sum
        End Get
    End Property

    ''' <summary>
    ''' Adding the first handler subscribes to the wrapped k, and removing the last one
    ''' unsubscribes, so an unwatched wrapper leaves no handler on it. Handlers run over a copy of
    ''' the list, so they may unsubscribe during dispatch.
    ''' </summary>
    Public Custom Event k As CountChangedHandler Implements ISumObservable.k
        AddHandler(ByVal value As CountChangedHandler)
            If value IsNot Nothing Then
                _countChangedHandlers.Add(value)
                If _countChangedHandlers.Count = 1 Then
                    AddHandler _decorated.k, AddressOf HandleCountChanged
                End If
            End If
        End AddHandler
        RemoveHandler(ByVal value As CountChangedHandler)
            If value IsNot Nothing Then
                If _countChangedHandlers.Remove(value) AndAlso _countChangedHandlers.Count <= 0 Then
                    RemoveHandler _decorated.k, AddressOf HandleCountChanged
                End If
            End If
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As CountChangedEventArgs)
            For Each handler As CountChangedHandler In _countChangedHandlers.ToList()
                handler.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event

    Public Overridable ReadOnly Property IsDisposed As Boolean Implements ISumObservable.IsDisposed
        Get
            Return _decorated.IsDisposed
        End Get
    End Property

    Public Overridable ReadOnly Property IsInitialized As Boolean Implements ISumObservable.IsInitialized
        Get
            Return _decorated.IsInitialized
        End Get
    End Property

    Public Overridable ReadOnly Property IsSuspended As Boolean Implements ISumObservable.IsSuspended
        Get
            Return _decorated.IsSuspended
        End Get
    End Property

    Public Event p As ChangeEventHandler Implements ISumObservable.p

    Public Event q As EventHandler Implements ISumObservable.q

    Public Event r As EventHandler Implements ISumObservable.r

    ''' <summary>
    ''' Subscribes to p, q and r at once; k is left to the custom event's AddHandler.
    ''' </summary>
    Public Sub New(ByVal decorated As ISumObservable, Optional ByVal isDecoratedAccessible As Boolean = True)
        MyBase.New(decorated, isDecoratedAccessible)
        AddHandler _decorated.p, AddressOf HandleSumChanged
        AddHandler _decorated.q, AddressOf HandleChanged
        AddHandler _decorated.r, AddressOf HandleUpdated
    End Sub

    Public Overridable Sub Initialize() Implements ISumObservable.Initialize
        _decorated.Initialize()
    End Sub

    Protected Overridable Sub HandleCountChanged(ByVal sender As Object, ByVal e As CountChangedEventArgs)
        OnCountChange(e)
    End Sub

    ''' <summary>
    ''' Raises every change, including zero deltas, unlike ObservableBase, which drops those.
    ''' </summary>
    Protected Overridable Sub OnCountChange(ByVal e As CountChangedEventArgs)
        RaiseEvent k(Me, e)
    End Sub

    Protected Overridable Sub OnSumChanged(ByVal e As SuspendStateEventArgs)
        RaiseEvent p(Me, e)
    End Sub

    Protected Overridable Sub HandleSumChanged(ByVal sender As Object, ByVal e As SuspendStateEventArgs)
        OnSumChanged(e)
    End Sub

    Protected Overridable Sub OnChanged(ByVal e As EventArgs)
        RaiseEvent q(Me, e)
    End Sub

    Protected Overridable Sub OnUpdated(ByVal e As EventArgs)
        RaiseEvent r(Me, e)
    End Sub

    Protected Overridable Sub HandleChanged(ByVal sender As Object, ByVal e As EventArgs)
        OnChanged(e)
    End Sub

    Protected Overridable Sub HandleUpdated(ByVal sender As Object, ByVal e As EventArgs)
        OnUpdated(e)
    End Sub
End Class
