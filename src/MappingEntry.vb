''' <summary>
''' How a node of a mapping changed: Ancestor means it is there after the change but not before
''' (added), Descendant that it was there before but not after (removed), Both2 that it is there
''' before and after (moved or changed).
''' </summary>
Friend Enum ChangeState
	Ancestor = 1
	Descendant = 2
	Both2 = 3
End Enum

''' <summary>
''' The change of one node of a mapping: its key a, its parent key before (b) and after (c), its
''' value before (d) and after (e), and how it changed (f).
''' </summary>
Friend Class MappingEntry(Of TKey, TValue)

	Public ReadOnly a As TKey
	Public ReadOnly b As TKey
	Public ReadOnly c As TKey
	Public ReadOnly d As TValue
	Public ReadOnly e As TValue
	Public ReadOnly f As ChangeState

	Public Sub New(ByVal key As TKey, ByVal oldParentKey As TKey, ByVal newParentKey As TKey, ByVal oldValue As TValue, ByVal newValue As TValue, ByVal action As ChangeState)
		Me.a = key
		Me.b = oldParentKey
		Me.c = newParentKey
		Me.d = oldValue
		Me.e = newValue
		Me.f = action
	End Sub

	Public ReadOnly Property Key As TKey
		Get
			Return Me.a
		End Get
	End Property

	Public ReadOnly Property OldParentKey As TKey
		Get
			Return Me.b
		End Get
	End Property

	Public ReadOnly Property NewParentKey As TKey
		Get
			Return Me.c
		End Get
	End Property

	Public ReadOnly Property OldValue As TValue
		Get
			Return Me.d
		End Get
	End Property

	Public ReadOnly Property NewValue As TValue
		Get
			Return Me.e
		End Get
	End Property

	Public ReadOnly Property Action As ChangeState
		Get
			Return Me.f
		End Get
	End Property

End Class

''' <summary>
''' The key a parent is looked up by: the parent key and the change summary that reached it.
''' </summary>
Friend Class MappingKey(Of TKey, TDelta)

	Public ReadOnly Key As TKey
	Public ReadOnly Delta As TDelta

	Public Sub New(ByVal parentKey As TKey, ByVal summary As TDelta)
		Me.Key = parentKey
		Me.Delta = summary
	End Sub

End Class

''' <summary>
''' Merges two successive changes of one node.
''' </summary>
Friend NotInheritable Class NodeChangeMerger

	''' <summary>
	''' Only the Shared members are meant to be used.
	''' </summary>
	Private Sub New()
	End Sub

	''' <summary>
	''' The node is there before the merged change when it was there before the first one, and
	''' there after it when it is there after the second one. Returns False when it is there
	''' neither before nor after, so the two changes cancel out.
	''' </summary>
	Public Shared Function a(ByVal first As ChangeState, ByVal second As ChangeState, ByRef merged As ChangeState) As Boolean
		Dim presentBefore As Boolean = first <> ChangeState.Ancestor
		Dim presentAfter As Boolean = second <> ChangeState.Descendant
		If presentBefore AndAlso presentAfter Then
			merged = ChangeState.Both2
		ElseIf presentAfter Then
			merged = ChangeState.Ancestor
		ElseIf presentBefore Then
			merged = ChangeState.Descendant
		Else
			Return False
		End If
		Return True
	End Function

End Class
