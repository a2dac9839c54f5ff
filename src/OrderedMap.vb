''' <summary>
''' Keeps values in a caller-controlled order while letting each one be found by key in constant
''' time. A LinkedList holds the order, and a Dictionary maps each key to that value's list node.
''' Every Add method inserts into the list first and then records the new node under its key. The
''' move methods detach a node and reinsert that same node object, so the dictionary entries stay
''' valid without being updated. Enumeration follows list order.
''' </summary>
Friend Class OrderedMap(Of TKey, TValue)
    Implements IEnumerable(Of TValue)

#Region "Constants and Fields"

    Private _nodes As Dictionary(Of TKey, LinkedListNode(Of TValue))
    Private _list As LinkedList(Of TValue)

#End Region

#Region "Constructors"

    Public Sub New()
        _nodes = New Dictionary(Of TKey, LinkedListNode(Of TValue))()
        _list = New LinkedList(Of TValue)()
    End Sub

#End Region

#Region "Properties"

    Default Public ReadOnly Property Item(key As TKey) As TValue
        Get
            Return _nodes(key).Value
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    Public ReadOnly Property First As TValue
        Get
            ' On an empty map _list.First is Nothing, so reading First (or Last) throws
            ' NullReferenceException.
            Return _list.First.Value
        End Get
    End Property

    Public ReadOnly Property Last As TValue
        Get
            Return _list.Last.Value
        End Get
    End Property

#End Region

#Region "Methods"

    Public Function ContainsItem(value As TValue) As Boolean
        ' Scans the list linearly with the default equality for TValue, unlike the key lookups.
        Return _list.Contains(value)
    End Function

    Public Function ContainsKey(key As TKey) As Boolean
        Return _nodes.ContainsKey(key)
    End Function

    Public Function FindNode(key As TKey) As LinkedListNode(Of TValue)
        Return _nodes(key)
    End Function

    Public Sub AddLast(key As TKey, value As TValue)
        Dim node As LinkedListNode(Of TValue) = _list.AddLast(value)
        ' A key that is already present makes Dictionary.Add throw ArgumentException.
        _nodes.Add(key, node)
    End Sub

    Public Sub AddAfterKey(anchor As TValue, key As TKey, value As TValue)
        ' The anchor is located by value, not by key, through a linear search that takes the first
        ' matching node. If no value matches, Find returns Nothing and AddAfter throws
        ' ArgumentNullException.
        Dim existing As LinkedListNode(Of TValue) = _list.Find(anchor)
        Dim node As LinkedListNode(Of TValue) = _list.AddAfter(existing, value)
        _nodes.Add(key, node)
    End Sub

    Public Sub AddBeforeKey(anchor As TValue, key As TKey, value As TValue)
        Dim existing As LinkedListNode(Of TValue) = _list.Find(anchor)
        Dim node As LinkedListNode(Of TValue) = _list.AddBefore(existing, value)
        _nodes.Add(key, node)
    End Sub

    Public Sub AddFirst(key As TKey, value As TValue)
        Dim node As LinkedListNode(Of TValue) = _list.AddFirst(value)
        _nodes.Add(key, node)
    End Sub

    Public Sub MoveBefore(target As LinkedListNode(Of TValue), node As LinkedListNode(Of TValue))
        ' Both nodes must belong to this list. Removing before reinserting is required because
        ' LinkedList refuses to add a node that is still attached to a list.
        _list.Remove(node)
        _list.AddBefore(target, node)
    End Sub

    Public Sub MoveToEnd(node As LinkedListNode(Of TValue))
        _list.Remove(node)
        _list.AddLast(node)
    End Sub

#End Region

#Region "IEnumerable members"

    Public Function GetEnumerator() As IEnumerator(Of TValue) Implements IEnumerable(Of TValue).GetEnumerator
        Return _list.GetEnumerator()
    End Function

    Public Function GetObjectEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _list.GetEnumerator()
    End Function

#End Region

End Class
