''' <summary>
''' Wraps a node table so it can act as a TableBase decorator while still exposing per-key nodes and
''' the wrapped node table itself. A private Shadows _decorated recasts the base's stored table to
''' INodeTable, so Node looks up the key on the wrapped table. Decorated runs the DecoratorBase
''' access check before handing out the wrapped instance.
''' </summary>
Friend Class NodeDecoratorTable(Of I As Structure, J, TNode)
    Inherits TableBase(Of I, J)
    Implements IDecorator(Of INodeTable(Of I, J, TNode)), INodeTable(Of I, J, TNode)

    Public Overridable ReadOnly Property Node(ByVal pk As I) As TNode Implements INodeTable(Of I, J, TNode).Node
        Get
            Return _decorated(pk)
        End Get
    End Property

    Public ReadOnly Property Decorated() As INodeTable(Of I, J, TNode) _
        Implements IDecorator(Of INodeTable(Of I, J, TNode)).Decorated
        Get
            ' Casting to DecoratorBase reaches that type's EnsureAccessible, which Shadows members
            ' in classes between it and this one would otherwise hide.
            DirectCast(Me, DecoratorBase(Of IObservableTable(Of I, J))).EnsureAccessible()
            Return DirectCast(MyBase._decorated, INodeTable(Of I, J, TNode))
        End Get
    End Property

    Public ReadOnly Property IsDecoratedAccessible As Boolean _
        Implements IDecorator(Of INodeTable(Of I, J, TNode)).IsDecoratedAccessible
        Get
            Return _isDecoratedAccessible
        End Get
    End Property

    ''' <summary>
    ''' Shadows the base member inside this class so reads of _decorated yield INodeTable without a
    ''' cast at each use.
    ''' </summary>
    Private Shadows ReadOnly Property _decorated() As INodeTable(Of I, J, TNode)
        Get
            Return DirectCast(MyBase._decorated, INodeTable(Of I, J, TNode))
        End Get
    End Property

    Public Sub New(ByVal table As INodeTable(Of I, J, TNode),
                   Optional ByVal ensurePopulated As Boolean = True,
                   Optional ByVal decoratedInstanceVariableIsOnlyAccessPath As Boolean = False)
        MyBase.New(table, Nothing, ensurePopulated, decoratedInstanceVariableIsOnlyAccessPath)
    End Sub

End Class
