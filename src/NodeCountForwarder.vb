''' <summary>
''' Adds NodeCount to the keyed forwarder for INodeCounter objects, reading it straight from the
''' wrapped counter, and exposes that object as INodeCounter through Decorated. All other counts and
''' events are forwarded by the base classes.
''' </summary>
Friend Class NodeCountForwarder(Of TKey)
    Inherits KeyedForwardingCounter(Of TKey)
    Implements IDecorator(Of INodeCounter(Of TKey)), INodeCounter(Of TKey)

    Public Overridable ReadOnly Property NodeCount(ByVal key As TKey) As Integer Implements INodeCounter(Of TKey).NodeCount
        Get
            ' Reads the wrapped NodeCount, not this class's Count. An override of Count, such as
            ' KeyCountView's total key, does not change NodeCount.
            Return _decorated.NodeCount(key)
        End Get
    End Property

    Public Shadows ReadOnly Property Decorated As INodeCounter(Of TKey) Implements IDecorator(Of INodeCounter(Of TKey)).Decorated
        Get
            EnsureAccessible()
            Return DirectCast(MyBase._decorated, INodeCounter(Of TKey))
        End Get
    End Property

    Public Shadows ReadOnly Property IsDecoratedAccessible As Boolean Implements IDecorator(Of INodeCounter(Of TKey)).IsDecoratedAccessible
        Get
            Return _isDecoratedAccessible
        End Get
    End Property

    ''' <summary>
    ''' Recasts the single field stored by the base classes, so the object passed to the constructor
    ''' must be an INodeCounter.
    ''' </summary>
    Protected Shadows ReadOnly Property _decorated As INodeCounter(Of TKey)
        Get
            Return DirectCast(MyBase._decorated, INodeCounter(Of TKey))
        End Get
    End Property

    Public Sub New(ByVal decorated As INodeCounter(Of TKey), Optional ByVal isDecoratedAccessible As Boolean = True)
        MyBase.New(decorated, isDecoratedAccessible)
    End Sub
End Class
