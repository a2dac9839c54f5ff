''' <summary>
''' A read-only view of a mapping that only shows the subtree below a given root key
''' </summary>
Friend Class FilteredTree(Of TKey, TData, TValue)
    Inherits MappingBase(Of TKey, TData, TValue)

    ''' <summary>
    ''' Top of the visible subtree. This key is itself visible, and any other key is visible when
    ''' its path to the root ends at a key whose parent is _rootKey.
    ''' </summary>
    Private ReadOnly _rootKey As TKey

    Default Public Overrides ReadOnly Property Value(key As TKey) As TValue
        Get
            ' Throws KeyNotFoundException for keys outside the subtree even when the wrapped
            ' mapping holds them, so hidden keys behave as absent.
            EnsureVisible(key)
            Return MyBase.Value(key)
        End Get
    End Property

    Public Overrides ReadOnly Property DirectChildrenKeys(parentKey As TKey) As IEnumerable(Of TKey)
        Get
            ' The filter is lazy, so visibility is checked again each time the result is
            ' enumerated.
            Return MyBase.DirectChildrenKeys(parentKey).Where(New Func(Of TKey, Boolean)(AddressOf IsVisible))
        End Get
    End Property

    Public Overrides ReadOnly Property HasParent(childKey As TKey) As Boolean
        Get
            ' Returns False for a hidden key instead of throwing, unlike ParentKey.
            Return MyBase.HasParent(childKey) AndAlso IsVisible(childKey)
        End Get
    End Property

    Public Overrides ReadOnly Property Keys As ICollection(Of TKey)
        Get
            Return CollectionFilter.Matching(Of TKey)(MyBase.Keys, New Func(Of TKey, Boolean)(AddressOf IsVisible))
        End Get
    End Property

    Public Overrides ReadOnly Property ParentKey(childKey As TKey) As TKey
        Get
            EnsureVisible(childKey)
            Return MyBase.ParentKey(childKey)
        End Get
    End Property

    Public Overrides ReadOnly Property RootKeys As IEnumerable(Of TKey)
        Get
            Return MyBase.RootKeys.Where(New Func(Of TKey, Boolean)(AddressOf IsVisible))
        End Get
    End Property

    Public Overrides ReadOnly Property IsReadOnly As Boolean
        Get
            ' Always True, whatever the source mapping reports.
            Return True
        End Get
    End Property

    Public Sub New(source As IMapping(Of TKey, TData, TValue), rootKey As TKey)
        MyBase.New(source)
        _rootKey = rootKey
    End Sub

    Public Overrides Function ContainsKey(key As TKey) As Boolean
        ' Returns False instead of throwing for hidden keys. MyBase is asked first, so keys the
        ' source lacks skip the path walk.
        Return MyBase.ContainsKey(key) AndAlso IsVisible(key)
    End Function

    Public Overrides Function GetNodeData(key As TKey) As TData
        EnsureVisible(key)
        Return MyBase.GetNodeData(key)
    End Function

    ''' <summary>
    ''' Rewrites change entries from the wrapped mapping so listeners see only this subtree. A key
    ''' moving into or out of the subtree is reported as its whole subtree being added or removed,
    ''' while changes inside the subtree pass through.
    ''' </summary>
    Protected Overrides Sub Propagate(sender As Object, entry As MappingEntry(Of TKey, TValue))
        Dim propagateSelf As Boolean
        ' oldVisible uses entry.b and counts only for the Descendant and Both2 states. newVisible
        ' uses entry.c and counts only for Ancestor and Both2. For any other state both are False.
        Dim oldVisible As Boolean = (entry.f = ChangeState.Descendant OrElse entry.f = ChangeState.Both2) AndAlso IsVisible(entry.b)
        Dim newVisible As Boolean = (entry.f = ChangeState.Ancestor OrElse entry.f = ChangeState.Both2) AndAlso IsVisible(entry.c)
        Dim addSubtree As Boolean = False
        Dim removeSubtree As Boolean = False
        Select Case entry.f
            Case ChangeState.Ancestor
                ' A change on the root key itself is passed on as is. For any other key, the
                ' subtree is added only if it is now visible.
                If KeyComparer.Equals(entry.a, _rootKey) Then
                    propagateSelf = True
                Else
                    addSubtree = newVisible
                End If
            Case ChangeState.Descendant
                ' Mirror of the Ancestor case: the root key passes through, and any other key's
                ' subtree is removed only if it was visible before.
                If KeyComparer.Equals(entry.a, _rootKey) Then
                    propagateSelf = True
                Else
                    removeSubtree = oldVisible
                End If
            Case ChangeState.Both2
                ' Under Both2, a change in visibility becomes a removal or an addition of the
                ' subtree. A key visible before and after passes through unchanged, and a key
                ' hidden both times is dropped.
                If oldVisible Xor newVisible Then
                    If oldVisible Then
                        removeSubtree = True
                    Else
                        addSubtree = True
                    End If
                ElseIf oldVisible Then
                    propagateSelf = True
                End If
            Case Else
                ' Any other state is rejected with InvalidOperationException.
                Throw New InvalidOperationException(String.Format(StringTable.a(322605), entry.f))
        End Select

        If addSubtree Then
            ' Emits one Ancestor entry for each key walked from entry.a in the inner set, each
            ' carrying its current parent and value, so listeners learn the whole newly visible
            ' subtree.
            For Each pair As KeyValuePair(Of TKey, TValue) In Relations.Walk(Of TKey, TValue)(InnerDataSet, entry.a, ExpressionFlags.h, TraversalOrder.a)
                MyBase.Propagate(sender, New MappingEntry(Of TKey, TValue)(pair.Key, Nothing, InnerDataSet.ParentKey(pair.Key), Nothing, pair.Value, ChangeState.Ancestor))
            Next
        ElseIf removeSubtree Then
            Dim pairs As IEnumerable(Of KeyValuePair(Of TKey, TValue))
            ' If entry.a is still in the inner set, its subtree is walked and reported as removed.
            If InnerDataSet.ContainsKey(entry.a) Then
                pairs = Relations.Walk(Of TKey, TValue)(InnerDataSet, entry.a, ExpressionFlags.h, TraversalOrder.a)
            Else
                ' When entry.a is gone from the inner set, only a Descendant entry is accepted;
                ' any other state throws ApplicationException.
                If entry.f <> ChangeState.Descendant Then
                    Throw New ApplicationException(StringTable.a(322633))
                End If
                ' The entry for the vanished key is forwarded first. Its former children are then
                ' found as inner root keys whose ParentKey equals entry.a, and each is walked.
                MyBase.Propagate(sender, entry)
                Dim formerChildren As IEnumerable(Of TKey) = InnerDataSet.RootKeys.Where(Function(rootKey As TKey) KeyComparer.Equals(entry.a, InnerDataSet.ParentKey(rootKey)))
                pairs = formerChildren.SelectMany(Function(key As TKey) Relations.Walk(Of TKey, TValue)(InnerDataSet, key, ExpressionFlags.h, TraversalOrder.a))
            End If
            For Each pair As KeyValuePair(Of TKey, TValue) In pairs
                ' Every walked key is reported as Descendant. Only entry.a keeps entry.b as its
                ' old parent; the other keys take their current parent from the inner set.
                MyBase.Propagate(sender, New MappingEntry(Of TKey, TValue)(pair.Key, If(KeyComparer.Equals(pair.Key, entry.a), entry.b, InnerDataSet.ParentKey(pair.Key)), Nothing, pair.Value, Nothing, ChangeState.Descendant))
            Next
        ElseIf propagateSelf Then
            MyBase.Propagate(sender, entry)
        End If
    End Sub

    Private Function IsVisible(key As TKey) As Boolean
        ' The root key is always visible, even though it has no path below _rootKey.
        If KeyComparer.Equals(key, _rootKey) Then
            Return True
        End If
        Dim ancestors As IEnumerable(Of TKey) = CollectionHelper.SelectKeys(Of TKey, TValue)(Relations.PathToRoot(Of TKey, TValue)(InnerDataSet, key))
        ' An empty path means the key cannot reach _rootKey, so it is hidden.
        If ancestors.Any() Then
            Dim topKey As TKey = ancestors.Last()
            Return KeyComparer.Equals(InnerDataSet.ParentKey(topKey), _rootKey)
        End If
        Return False
    End Function

    Private Sub EnsureVisible(key As TKey)
        ' Shared guard for Value, ParentKey and GetNodeData.
        If Not IsVisible(key) Then
            ThrowKeyNotFound(key)
        End If
    End Sub

    Private Sub ThrowKeyNotFound(key As TKey)
        Throw New KeyNotFoundException(String.Format(StringTable.a(322656), key))
    End Sub

End Class
