''' <summary>
''' A tree of keys: each key has data, a value computed from the tree and a parent key. A key
''' whose parent is not in the mapping is a root.
''' </summary>
Friend Interface IMapping(Of TKey, TData, TValue)
	Default ReadOnly Property Value(ByVal key As TKey) As TValue
	ReadOnly Property Keys As ICollection(Of TKey)
	ReadOnly Property DirectChildrenKeys(ByVal parentKey As TKey) As IEnumerable(Of TKey)
	ReadOnly Property HasParent(ByVal childKey As TKey) As Boolean
	ReadOnly Property ParentKey(ByVal childKey As TKey) As TKey
	ReadOnly Property RootKeys As IEnumerable(Of TKey)
	ReadOnly Property IsSuspended As Boolean
	ReadOnly Property KeyComparer As IEqualityComparer(Of TKey)
	ReadOnly Property IsReadOnly As Boolean
	ReadOnly Property AnySuspendedEvent As Boolean
	Event NodeChanged As NodeChangeHandler(Of TKey, TValue)
	Function ContainsKey(ByVal key As TKey) As Boolean
	Function Remove(ByVal key As TKey) As Boolean
	Sub SetParentWithValue(ByVal key As TKey, ByVal parentKey As TKey, ByVal data As TData)
	Sub SetValue(ByVal key As TKey, ByVal data As TData)
	Sub SetParent(ByVal key As TKey, ByVal parentKey As TKey)
	Function GetNodeData(ByVal key As TKey) As TData
	Function Suspend() As IDisposable
	Sub [Resume]()
End Interface

''' <summary>
''' Triple operations together with the conversions that map items onto their parents.
''' </summary>
Friend Interface IParentedMapping(Of TParent, TItem, TAggregate, TDelta, TSource, TSelected)
	Inherits ITripleOps(Of TItem, TAggregate, TDelta)
	ReadOnly Property DefaultParentKey As TParent
	ReadOnly Property DefaultParentKeyActive As Boolean
	ReadOnly Property DefaultValue As TSource
	ReadOnly Property DefaultValueActive As Boolean
	Function KeyToValue(ByVal source As TSource) As TItem
	Function ValueToKey(ByVal item As TItem) As TSource
	Function SelectValue(ByVal item As TItem) As TSelected
	Function SelectParent(ByVal key As MappingKey(Of TParent, TDelta)) As MappingEntry(Of TParent, TSelected)
End Interface
