''' <summary>
''' Exposes a tree of nodes starting at an optional root node
''' </summary>
Friend Class TreeNodeSource(Of T)
    Implements IChildrenSource(Of TreeNode(Of T))

    ''' <summary>
    ''' The single optional root. When it is Nothing, RootNodes yields no nodes.
    ''' </summary>
    Protected ReadOnly _root As TreeNode(Of T)
    Private _rootNodes As IEnumerable(Of TreeNode(Of T))

    Private ReadOnly Property Children(parent As TreeNode(Of T)) As IEnumerable(Of TreeNode(Of T)) Implements IChildrenSource(Of TreeNode(Of T)).Item
        Get
            ' Returns the read-only wrapper of the child list, so callers of this interface member
            ' cannot add or remove children.
            Return parent._children
        End Get
    End Property

    Public ReadOnly Property RootNodes As IEnumerable(Of TreeNode(Of T)) Implements IChildrenSource(Of TreeNode(Of T)).RootNodes
        Get
            ' Built once and then cached. The enumerator function runs on every enumeration and
            ' yields either no node or the one root.
            If _rootNodes Is Nothing Then
                _rootNodes = New DelegateEnumerable(Of TreeNode(Of T))(
                    New Func(Of IEnumerator(Of TreeNode(Of T)))(
                        Function() As IEnumerator(Of TreeNode(Of T))
                            If _root Is Nothing Then
                                Dim empty As New List(Of TreeNode(Of T))()
                                Return empty.GetEnumerator()
                            End If
                            Dim [single] As New List(Of TreeNode(Of T))(New TreeNode(Of T)() {_root})
                            Return [single].GetEnumerator()
                        End Function))
            End If
            Return _rootNodes
        End Get
    End Property

    Public Sub New(Optional root As TreeNode(Of T) = Nothing)
        _root = root
    End Sub

    Public ReadOnly Property HasParent(child As TreeNode(Of T)) As Boolean
        Get
            ArgumentGuard.c(child, StringTable.a(322696))
            Return child.Parent IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property ParentByChild(child As TreeNode(Of T)) As TreeNode(Of T)
        Get
            ArgumentGuard.c(child, StringTable.a(322696))
            ' Throws InvalidOperationException for a node without a parent, so call HasParent
            ' first when that case is possible.
            If child.Parent Is Nothing Then
                Throw New InvalidOperationException(StringTable.a(322690))
            End If
            Return child.Parent
        End Get
    End Property

End Class

''' <summary>
''' A simple tree node with a value, a parent and read-only children
''' </summary>
Friend Class TreeNode(Of T)

    Private _value As T
    ''' <summary>
    ''' _childList and _children share the same items, and _children is a live read-only view of the
    ''' list. Adding to _childList directly does not set the added node's Parent.
    ''' </summary>
    Public ReadOnly _childList As New List(Of TreeNode(Of T))()
    Public ReadOnly _children As IList(Of TreeNode(Of T)) = _childList.AsReadOnly()
    Private _parent As TreeNode(Of T)

    Public Property Value As T
        Get
            Return _value
        End Get
        Set(newValue As T)
            _value = newValue
        End Set
    End Property

    Public ReadOnly Property Parent As TreeNode(Of T)
        Get
            Return _parent
        End Get
    End Property

    ''' <summary>
    ''' children is enumerated twice, once to set each Parent and once for AddRange, so it must
    ''' yield the same nodes both times. A child keeps its entry in any earlier parent's list, and
    ''' parentNode does not add this node to that parent's children.
    ''' </summary>
    Public Sub New(Optional initialValue As T = Nothing, Optional children As IEnumerable(Of TreeNode(Of T)) = Nothing, Optional parentNode As TreeNode(Of T) = Nothing)
        Value = initialValue
        _parent = parentNode
        If children IsNot Nothing Then
            For Each child As TreeNode(Of T) In children
                child._parent = Me
            Next
            _childList.AddRange(children)
        End If
    End Sub

    Public Overrides Function ToString() As String
        ' When Value is Nothing, the result falls back to Object.ToString, which returns the type
        ' name.
        If Value Is Nothing Then
            Return MyBase.ToString()
        End If
        Return Value.ToString()
    End Function

End Class
