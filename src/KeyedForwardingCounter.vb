''' <summary>
''' Extends ForwardingCounter with per-key reads and the per-key change event b. The _decorated
''' member is shadowed to return the wrapped object cast to ChangeNotifier, so the indexer, Keys and
''' b reach the same object that the base class forwards Sum and the other events to. Key events
''' arrive in HandleKeyCountChanged and are re-raised through OnCountChanged with this object as
''' sender.
''' </summary>
Friend Class KeyedForwardingCounter(Of TKey)
    Inherits ForwardingCounter
    Implements ChangeNotifier(Of TKey), IDecorator(Of ChangeNotifier(Of TKey))

    Private ReadOnly _keyHandlers As New List(Of ChangeHandler(Of TKey))()

    Default Public Overridable ReadOnly Property Count(ByVal key As TKey) As Integer Implements ChangeNotifier(Of TKey).Count
        Get
            Return _decorated(key)
        End Get
    End Property

    ''' <summary>
    ''' Subscribes to the wrapped b only while at least one local handler exists, the same scheme
    ''' the base class uses for k. Handlers run over a copy of the list.
    ''' </summary>
    Public Custom Event b As ChangeHandler(Of TKey) Implements ChangeNotifier(Of TKey).b
        AddHandler(ByVal value As ChangeHandler(Of TKey))
            If value IsNot Nothing Then
                _keyHandlers.Add(value)
                If _keyHandlers.Count = 1 Then
                    AddHandler _decorated.b, AddressOf HandleKeyCountChanged
                End If
            End If
        End AddHandler
        RemoveHandler(ByVal value As ChangeHandler(Of TKey))
            If value IsNot Nothing Then
                If _keyHandlers.Remove(value) AndAlso _keyHandlers.Count <= 0 Then
                    RemoveHandler _decorated.b, AddressOf HandleKeyCountChanged
                End If
            End If
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DictionaryEventArgs(Of TKey))
            For Each handler As ChangeHandler(Of TKey) In _keyHandlers.ToList()
                handler.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event

    Public Overridable ReadOnly Property Keys As ICollection(Of TKey) Implements ChangeNotifier(Of TKey).Keys
        Get
            Return _decorated.Keys
        End Get
    End Property

    ''' <summary>
    ''' Goes through EnsureAccessible before handing out the wrapped object, unlike the protected
    ''' _decorated below, which subclasses use directly.
    ''' </summary>
    Public Shadows ReadOnly Property Decorated As ChangeNotifier(Of TKey) Implements IDecorator(Of ChangeNotifier(Of TKey)).Decorated
        Get
            EnsureAccessible()
            Return DirectCast(MyBase._decorated, ChangeNotifier(Of TKey))
        End Get
    End Property

    Public Shadows ReadOnly Property IsDecoratedAccessible As Boolean Implements IDecorator(Of ChangeNotifier(Of TKey)).IsDecoratedAccessible
        Get
            Return _isDecoratedAccessible
        End Get
    End Property

    ''' <summary>
    ''' The decorated argument must be a ChangeNotifier, since every keyed member casts the stored
    ''' base field back to that type.
    ''' </summary>
    Public Sub New(ByVal decorated As ChangeNotifier(Of TKey), Optional ByVal isDecoratedAccessible As Boolean = True)
        MyBase.New(decorated, isDecoratedAccessible)
    End Sub

    Protected Shadows ReadOnly Property _decorated As ChangeNotifier(Of TKey)
        Get
            Return DirectCast(MyBase._decorated, ChangeNotifier(Of TKey))
        End Get
    End Property

    Protected Overridable Sub HandleKeyCountChanged(ByVal sender As Object, ByVal e As DictionaryEventArgs(Of TKey))
        OnCountChanged(e)
    End Sub

    Protected Overridable Sub OnCountChanged(ByVal e As DictionaryEventArgs(Of TKey))
        RaiseEvent b(Me, e)
    End Sub
End Class
