''' <summary>
''' Passes every member of a mapping through to the wrapped one, InnerDataSet. Its node changes
''' are re-raised with this object as sender through Propagate, which subclasses may filter.
''' Writing members throw NotSupportedException while IsReadOnly is True.
''' </summary>
Friend MustInherit Class MappingBase(Of TKey, TData, TValue)
	Implements IMapping(Of TKey, TData, TValue)

	''' <summary>
	''' Declared WithEvents so that the Handles clause on HandleInnerNodeChanged subscribes to
	''' whatever mapping is assigned here.
	''' </summary>
	Private WithEvents _inner As IMapping(Of TKey, TData, TValue)

	Public Event NodeChanged As NodeChangeHandler(Of TKey, TValue) Implements IMapping(Of TKey, TData, TValue).NodeChanged

	Protected Sub New(ByVal inner As IMapping(Of TKey, TData, TValue))
		ArgumentGuard.NotNull(inner, StringTable.Get(583))
		' Assigning the WithEvents field also hooks HandleInnerNodeChanged to the inner mapping's
		' NodeChanged, so every change the inner mapping raises from now on reaches Propagate.
		Me._inner = inner
	End Sub

	Protected ReadOnly Property InnerDataSet As IMapping(Of TKey, TData, TValue)
		Get
			Return Me._inner
		End Get
	End Property

	Default Public Overridable ReadOnly Property Value(ByVal key As TKey) As TValue Implements IMapping(Of TKey, TData, TValue).Value
		Get
			Return Me._inner(key)
		End Get
	End Property

	Public Overridable ReadOnly Property Keys As ICollection(Of TKey) Implements IMapping(Of TKey, TData, TValue).Keys
		Get
			Return Me._inner.Keys
		End Get
	End Property

	Public Overridable ReadOnly Property DirectChildrenKeys(ByVal parentKey As TKey) As IEnumerable(Of TKey) Implements IMapping(Of TKey, TData, TValue).DirectChildrenKeys
		Get
			Return Me._inner.DirectChildrenKeys(parentKey)
		End Get
	End Property

	Public Overridable ReadOnly Property HasParent(ByVal childKey As TKey) As Boolean Implements IMapping(Of TKey, TData, TValue).HasParent
		Get
			Return Me._inner.HasParent(childKey)
		End Get
	End Property

	Public Overridable ReadOnly Property ParentKey(ByVal childKey As TKey) As TKey Implements IMapping(Of TKey, TData, TValue).ParentKey
		Get
			Return Me._inner.ParentKey(childKey)
		End Get
	End Property

	Public Overridable ReadOnly Property RootKeys As IEnumerable(Of TKey) Implements IMapping(Of TKey, TData, TValue).RootKeys
		Get
			Return Me._inner.RootKeys
		End Get
	End Property

	''' <summary>
	''' EnsureWritable reads this property through Me, so a subclass that overrides it to return
	''' True blocks every write even when the inner mapping is writable.
	''' </summary>
	Public Overridable ReadOnly Property IsReadOnly As Boolean Implements IMapping(Of TKey, TData, TValue).IsReadOnly
		Get
			Return Me._inner.IsReadOnly
		End Get
	End Property

	''' <summary>
	''' Not overridable, like Suspend and Resume: the suspension state always comes straight from
	''' the inner mapping.
	''' </summary>
	Public ReadOnly Property IsSuspended As Boolean Implements IMapping(Of TKey, TData, TValue).IsSuspended
		Get
			Return Me._inner.IsSuspended
		End Get
	End Property

	Public ReadOnly Property KeyComparer As IEqualityComparer(Of TKey) Implements IMapping(Of TKey, TData, TValue).KeyComparer
		Get
			' Falls back to the default comparer for TKey when the inner mapping has none, so
			' callers never get Nothing here.
			If Me._inner.KeyComparer Is Nothing Then
				Return EqualityComparer(Of TKey).Default
			End If
			Return Me._inner.KeyComparer
		End Get
	End Property

	Public ReadOnly Property AnySuspendedEvent As Boolean Implements IMapping(Of TKey, TData, TValue).AnySuspendedEvent
		Get
			Return Me._inner.AnySuspendedEvent
		End Get
	End Property

	Public Overridable Function ContainsKey(ByVal key As TKey) As Boolean Implements IMapping(Of TKey, TData, TValue).ContainsKey
		Return Me._inner.ContainsKey(key)
	End Function

	''' <summary>
	''' The data stored for the key.
	''' </summary>
	Public Overridable Function GetNodeData(ByVal key As TKey) As TData Implements IMapping(Of TKey, TData, TValue).GetNodeData
		Return Me._inner.GetNodeData(key)
	End Function

	Public Function Remove(ByVal key As TKey) As Boolean Implements IMapping(Of TKey, TData, TValue).Remove
		' Checked before delegating, so a read-only mapping throws without ever calling the inner
		' mapping.
		Me.EnsureWritable()
		Return Me._inner.Remove(key)
	End Function

	Public Sub SetParentWithValue(ByVal key As TKey, ByVal parentKey As TKey, ByVal data As TData) Implements IMapping(Of TKey, TData, TValue).SetParentWithValue
		Me.EnsureWritable()
		Me._inner.SetParentWithValue(key, parentKey, data)
	End Sub

	Public Sub SetValue(ByVal key As TKey, ByVal data As TData) Implements IMapping(Of TKey, TData, TValue).SetValue
		Me.EnsureWritable()
		Me._inner.SetValue(key, data)
	End Sub

	Public Sub SetParent(ByVal key As TKey, ByVal parentKey As TKey) Implements IMapping(Of TKey, TData, TValue).SetParent
		Me.EnsureWritable()
		Me._inner.SetParent(key, parentKey)
	End Sub

	''' <summary>
	''' Suspend and Resume skip EnsureWritable, so they still pass through while the mapping is
	''' read-only.
	''' </summary>
	Public Function Suspend() As IDisposable Implements IMapping(Of TKey, TData, TValue).Suspend
		Return Me._inner.Suspend()
	End Function

	Public Sub [Resume]() Implements IMapping(Of TKey, TData, TValue).Resume
		Me._inner.Resume()
	End Sub

	''' <summary>
	''' Raises NodeChanged for the entry with this object as sender.
	''' </summary>
	Protected Overridable Sub Propagate(ByVal sender As Object, ByVal entry As MappingEntry(Of TKey, TValue))
		' The sender passed in is ignored and Me is raised instead, so listeners see this wrapper
		' rather than the inner mapping. An override can filter a change by not calling this base
		' method.
		RaiseEvent NodeChanged(Me, entry)
	End Sub

	Private Sub HandleInnerNodeChanged(ByVal sender As Object, ByVal entry As MappingEntry(Of TKey, TValue)) Handles _inner.NodeChanged
		' Every inner change goes through the overridable Propagate, which lets subclasses filter
		' or reshape what they re-raise.
		Me.Propagate(sender, entry)
	End Sub

	Private Sub EnsureWritable()
		' Goes through the overridable IsReadOnly, not the inner mapping's value directly.
		If Me.IsReadOnly Then
			Throw New NotSupportedException()
		End If
	End Sub

End Class
