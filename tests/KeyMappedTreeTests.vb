''' <summary>
''' A mapping seen through other keys reports the changes of the mapping it wraps.
''' </summary>
Public Class KeyMappedTreeTests

	''' <summary>
	''' A hand-built mapping with fixed keys 1 and 2, no parents, and a value of "v" and the key for
	''' any key; it raises NodeChanged only when Report is called.
	''' </summary>
	Friend Class FakeMapping
		Implements IMapping(Of Integer, String, String)

		Public Event NodeChanged As NodeChangeHandler(Of Integer, String) Implements IMapping(Of Integer, String, String).NodeChanged

		Public Sub Report(ByVal entry As MappingEntry(Of Integer, String))
			' Report lets the test raise a change of its choosing, with the mapping itself as the
			' sender.
			RaiseEvent NodeChanged(Me, entry)
		End Sub

		Default Public ReadOnly Property Value(key As Integer) As String Implements IMapping(Of Integer, String, String).Value
			Get
				' The value is made from the key alone, so it exists even for keys outside Keys;
				' the view's read of "k2" uses this.
				Return "v" & key
			End Get
		End Property
		Public ReadOnly Property Keys As ICollection(Of Integer) Implements IMapping(Of Integer, String, String).Keys
			Get
				' A new array is returned on each call; RootKeys gives the same keys, since no key
				' has a parent here.
				Return New Integer() {1, 2}
			End Get
		End Property
		Public ReadOnly Property DirectChildrenKeys(parentKey As Integer) As IEnumerable(Of Integer) Implements IMapping(Of Integer, String, String).DirectChildrenKeys
			Get
				Return New Integer() {}
			End Get
		End Property
		Public ReadOnly Property HasParent(childKey As Integer) As Boolean Implements IMapping(Of Integer, String, String).HasParent
			Get
				Return False
			End Get
		End Property
		Public ReadOnly Property ParentKey(childKey As Integer) As Integer Implements IMapping(Of Integer, String, String).ParentKey
			Get
				Return 0
			End Get
		End Property
		Public ReadOnly Property RootKeys As IEnumerable(Of Integer) Implements IMapping(Of Integer, String, String).RootKeys
			Get
				Return Keys
			End Get
		End Property
		''' <summary>
		''' These read-only auto-properties have no setter, so they keep their default values of
		''' False and Nothing.
		''' </summary>
		Public ReadOnly Property IsSuspended As Boolean Implements IMapping(Of Integer, String, String).IsSuspended
		Public ReadOnly Property KeyComparer As IEqualityComparer(Of Integer) Implements IMapping(Of Integer, String, String).KeyComparer
		Public ReadOnly Property IsReadOnly As Boolean Implements IMapping(Of Integer, String, String).IsReadOnly
		Public ReadOnly Property AnySuspendedEvent As Boolean Implements IMapping(Of Integer, String, String).AnySuspendedEvent
		Public Function ContainsKey(key As Integer) As Boolean Implements IMapping(Of Integer, String, String).ContainsKey
			Return key = 1 OrElse key = 2
		End Function
		Public Function Remove(key As Integer) As Boolean Implements IMapping(Of Integer, String, String).Remove
			Return False
		End Function
		Public Sub SetParentWithValue(key As Integer, parentKey As Integer, data As String) Implements IMapping(Of Integer, String, String).SetParentWithValue
		End Sub
		Public Sub SetValue(key As Integer, data As String) Implements IMapping(Of Integer, String, String).SetValue
		End Sub
		Public Sub SetParent(key As Integer, parentKey As Integer) Implements IMapping(Of Integer, String, String).SetParent
		End Sub
		Public Function GetNodeData(key As Integer) As String Implements IMapping(Of Integer, String, String).GetNodeData
			Return Nothing
		End Function
		Public Function Suspend() As IDisposable Implements IMapping(Of Integer, String, String).Suspend
			' Suspend hands back a DisposableAction made with no arguments.
			Return New DisposableAction()
		End Function
		Public Sub [Resume]() Implements IMapping(Of Integer, String, String).Resume
		End Sub
	End Class

	<Fact>
	Public Sub ANodeChangeIsReportedWithConvertedKeysAndUnchangedValues()
		Dim inner As New FakeMapping()
		' The view shows each inner key n as "k" & n and turns a key back by dropping its first
		' character; "k2" becomes 2 and 4 becomes "k4".
		Dim view As New KeyMappedTree(Of Integer, String, String, String)(inner, Function(key As Integer) "k" & key, Function(key As String) CInt(key.Substring(1)))
		Dim seen As MappingEntry(Of String, String) = Nothing
		Dim sender As Object = Nothing
		AddHandler view.NodeChanged, Sub(s As Object, e As MappingEntry(Of String, String))
										 sender = s
										 seen = e
									 End Sub
		' The entry carries key 1, old parent 3, new parent 4, old value "old", new value "new",
		' and the action Both2.
		inner.Report(New MappingEntry(Of Integer, String)(1, 3, 4, "old", "new", ChangeState.Both2))
		' The view raises the event with itself as the sender, not the inner mapping.
		Xunit.Assert.Same(view, sender)
		' The key and both parent keys come out converted (1 to k1, 3 to k3, 4 to k4), while both
		' values pass through as they were.
		Xunit.Assert.Equal(New String() {"k1", "k3", "k4", "old", "new"}, {seen.Key, seen.OldParentKey, seen.NewParentKey, seen.OldValue, seen.NewValue})
		' The action passes through unchanged as well.
		Xunit.Assert.Equal(ChangeState.Both2, seen.Action)
		' Reading through the view converts "k2" to 2 and returns the inner value "v2".
		Xunit.Assert.Equal("v2", view("k2"))
	End Sub

End Class
