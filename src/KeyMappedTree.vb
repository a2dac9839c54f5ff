''' <summary>
''' Presents a mapping keyed by K1 as one keyed by K2. Every incoming key passes through converter2
''' into K1, and every key coming back out passes through converter1 into K2. Data, values,
''' suspension and read-only state go to and from the inner mapping unchanged. The inner mapping's
''' NodeChanged events are raised again here with their keys converted. Results agree with one
''' another only when the two converters invert each other; for example, ParentKey converts a key in
''' and then converts the parent key back out.
''' </summary>
Friend Class KeyMappedTree(Of K1, K2, TData, TValue) : Implements IMapping(Of K2, TData, TValue)
	''' <summary>
	''' A WithEvents field, so assigning it in the constructor is what hooks OnTreeNodeChanged to
	''' the inner mapping's events.
	''' </summary>
	Private WithEvents tree As IMapping(Of K1, TData, TValue)
	Private ReadOnly keyConverter1 As Func(Of K1, K2)
	Private ReadOnly keyConverter2 As Func(Of K2, K1)
	''' <summary>
	''' Filled on the first read of KeyComparer and kept for the life of this instance.
	''' </summary>
	Private cachedKeyComparer As IEqualityComparer(Of K2)

	Public Event NodeChanged As NodeChangeHandler(Of K2, TValue) Implements IMapping(Of K2, TData, TValue).NodeChanged


	Default Public ReadOnly Property Value(key As K2) As TValue Implements IMapping(Of K2, TData, TValue).Value
		Get
			Return tree(ConvKey2(key))
		End Get
	End Property

	Public Sub New(tree As IMapping(Of K1, TData, TValue), converter1 As Func(Of K1, K2), converter2 As Func(Of K2, K1))
        ArgumentGuard.NotNull(tree, StringTable.Get(583))
        ArgumentGuard.NotNull(converter1, StringTable.Get(322557))
        ArgumentGuard.NotNull(converter2, StringTable.Get(322541))
        Me.tree = tree
        keyConverter1 = converter1
        keyConverter2 = converter2
    End Sub


    ''' <summary>
    ''' Works with whole set of keys.
    ''' </summary>
    Public ReadOnly Property Keys As ICollection(Of K2) Implements IMapping(Of K2, TData, TValue).Keys
		Get
			Return CollectionFilter.Convert(tree.Keys, keyConverter1, keyConverter2)
		End Get
	End Property


	Public ReadOnly Property DirectChildrenKeys(parentKey As K2) As IEnumerable(Of K2) Implements IMapping(Of K2, TData, TValue).DirectChildrenKeys
		Get
			' Select is deferred, so converter1 runs on each child key only as the result is
			' enumerated.
			Return tree.DirectChildrenKeys(ConvKey2(parentKey)).Select(keyConverter1)
		End Get
	End Property

	Public ReadOnly Property HasParent(childKey As K2) As Boolean Implements IMapping(Of K2, TData, TValue).HasParent
		Get
			Return tree.HasParent(ConvKey2(childKey))
		End Get
	End Property

	Public ReadOnly Property ParentKey(childKey As K2) As K2 Implements IMapping(Of K2, TData, TValue).ParentKey
		Get
			Return ConvKey1(tree.ParentKey(ConvKey2(childKey)))
		End Get
	End Property

	Public ReadOnly Property RootKeys As IEnumerable(Of K2) Implements IMapping(Of K2, TData, TValue).RootKeys
		Get
			Return tree.RootKeys.Select(keyConverter1)
		End Get
	End Property


	Public ReadOnly Property IsSuspended As Boolean Implements IMapping(Of K2, TData, TValue).IsSuspended
		Get
			Return tree.IsSuspended
		End Get
	End Property

    Public ReadOnly Property KeyComparer As IEqualityComparer(Of K2) Implements IMapping(Of K2, TData, TValue).KeyComparer
        Get
            ' The choice between wrapping and falling back is made only once. The wrapping lambdas
            ' read tree.KeyComparer on every call and convert both keys to K1 first, so two K2
            ' keys are equal exactly when the inner comparer finds their K1 forms equal.
            If cachedKeyComparer Is Nothing Then
                If tree.KeyComparer Is Nothing Then
                    ' With no inner comparer, K2's default equality is used, and it can disagree
                    ' with how the inner mapping matches the converted K1 keys.
                    cachedKeyComparer = EqualityComparer(Of K2).Default
                Else
                    cachedKeyComparer = CollectionUtilities.CreateEqualityComparer(Of K2)(
                        Function(x As K2, y As K2) tree.KeyComparer.Equals(keyConverter2(x), keyConverter2(y)),
                        Function(x As K2) tree.KeyComparer.GetHashCode(keyConverter2(x)))
                End If
            End If
            Return cachedKeyComparer
        End Get
    End Property

    Public ReadOnly Property IsReadOnly As Boolean Implements IMapping(Of K2, TData, TValue).IsReadOnly
        Get
            Return tree.IsReadOnly
        End Get
    End Property

    Public ReadOnly Property AnySuspendedEvent As Boolean Implements IMapping(Of K2, TData, TValue).AnySuspendedEvent
        Get
            Return tree.AnySuspendedEvent
        End Get
    End Property

    Public Function ContainsKey(key As K2) As Boolean Implements IMapping(Of K2, TData, TValue).ContainsKey
        Return tree.ContainsKey(ConvKey2(key))
    End Function

    Public Function Remove(key As K2) As Boolean Implements IMapping(Of K2, TData, TValue).Remove
        Return tree.Remove(ConvKey2(key))
    End Function

    Public Sub SetParentWithValue(key As K2, parentKey As K2, data As TData) Implements IMapping(Of K2, TData, TValue).SetParentWithValue
        tree.SetParentWithValue(ConvKey2(key), ConvKey2(parentKey), data)
    End Sub

    Public Sub SetValue(key As K2, data As TData) Implements IMapping(Of K2, TData, TValue).SetValue
        tree.SetValue(ConvKey2(key), data)
    End Sub

    Public Sub SetParent(key As K2, parentKey As K2) Implements IMapping(Of K2, TData, TValue).SetParent
        tree.SetParent(ConvKey2(key), ConvKey2(parentKey))
    End Sub

    Public Function GetNodeData(key As K2) As TData Implements IMapping(Of K2, TData, TValue).GetNodeData
        Return tree.GetNodeData(ConvKey2(key))
    End Function

    Public Function Suspend() As IDisposable Implements IMapping(Of K2, TData, TValue).Suspend
        ' The handle returned is the inner mapping's own.
        Return tree.Suspend()
    End Function

    Public Sub [Resume]() Implements IMapping(Of K2, TData, TValue).Resume
        tree.Resume()
    End Sub

#Region "Converter Helpers"
    Private Function ConvKey1(key As K1) As K2
        Return keyConverter1(key)
    End Function

    Private Function ConvKey2(key As K2) As K1
        Return keyConverter2(key)
    End Function
#End Region

    ''' <summary>
    ''' Converts the key and both parent keys with converter1, so it runs three times per event.
    ''' Values and action are copied as they are, and the sender becomes this adapter rather than
    ''' the inner mapping.
    ''' </summary>
    Private Sub OnTreeNodeChanged(sender As Object, e As MappingEntry(Of K1, TValue)) Handles tree.NodeChanged
        RaiseEvent NodeChanged(Me, New MappingEntry(Of K2, TValue)(ConvKey1(e.Key), ConvKey1(e.OldParentKey), ConvKey1(e.NewParentKey), e.OldValue, e.NewValue, e.Action))
    End Sub

End Class
